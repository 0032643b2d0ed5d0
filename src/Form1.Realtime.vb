Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' Override WndProc
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' On each path that returns normally, every message reaches the base handler exactly once.
        ' That happens either through an early return inside the arrival branch or through the
        ' final call at the end. Only a device-arrival notification starts the scan; other
        ' device-change events fall through untouched.
        If m.Msg = WM_DEVICECHANGE Then ' WM_DEVICECHANGE message
            ' notification about added device
            If m.WParam.ToInt32 = DBT_DEVICEARRIVAL Then
                ' WScript.Shell is created late-bound through COM on each arrival. It is used only
                ' for RegRead, which throws when the requested registry value is absent.
                Dim WSHShell As Object
                WSHShell = CreateObject("WScript.Shell")
                ' The Try spans the whole scan. An exception that no inner handler catches
                ' abandons the remaining drives and skips the completion balloon.
                Try
                    Dim realtime As Object
                    ' The realtime value is the master switch: only the exact string "1" enables
                    ' the scan. If the value is missing, RegRead throws and the outer Catch passes
                    ' the message on without scanning.
                    realtime = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\realtime")
                    If realtime = "1" Then

                        ' Announces the arrival before any drive is examined; later balloons
                        ' replace this text as deletions are reported. A timeout of 1 millisecond
                        ' is below the system minimum, so the system's own display time applies.
                        Me.NotifyIcon1.BalloonTipText = "A plug flashdrive."
                        Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                        Me.NotifyIcon1.ShowBalloonTip(1)
                        Dim time As String
                        ' Captured once per arrival and turned into text with the current culture.
                        ' Every report line and list entry written during this scan carries this
                        ' same timestamp.
                        time = DateTime.Now

                        ' If so , check drive letters for
                        For Each drive As DriveInfo In DriveInfo.GetDrives
                            ' Matches on the enum's name, and InStr returns a position, where any
                            ' nonzero position counts as true. Every removable drive present is
                            ' scanned, not only the one just inserted.
                            If InStr(drive.DriveType.ToString, "Removable") Then
                                Try
                                    Dim killLnk As Object
                                    ' Shortcut removal has its own switch. A missing killlnk value
                                    ' throws here, the empty Catch below swallows it, and the scan
                                    ' goes on to the autorun checks for the same drive.
                                    killLnk = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\killlnk")
                                    If killLnk = "1" Then
                                        ' drive.Name is the root path, such as E:\, so the search
                                        ' starts at the drive's top folder.
                                        Dim dInfo As New DirectoryInfo(drive.Name)
                                        ' Only the root folder is searched; shortcuts inside
                                        ' subfolders are not matched.
                                        Dim fs() As FileInfo = dInfo.GetFiles("*.lnk")
                                        For Each f As FileInfo In fs
                                            Try
                                                ' Clearing the attributes first keeps a read-only,
                                                ' hidden or system flag from blocking the delete.
                                                File.SetAttributes(f.FullName, FileAttributes.Normal)
                                                ' If anything from here to the last balloon throws,
                                                ' the Catch shows a can't-delete balloon for this
                                                ' shortcut and the loop moves on to the next file.
                                                File.Delete(f.FullName)
                                                Dim target1 As String = "Deleted : " & time & " - " & f.FullName & vbCrLf
                                                ' The report file sits in a Report folder beside the
                                                ' executable. It is named day-month-year with no
                                                ' zero padding, so one file collects a whole day's
                                                ' deletions. The True argument appends instead of
                                                ' overwriting.
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                ' The protection page's list gets the same text as
                                                ' the report line, without the line break.
                                                Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & f.FullName)
                                                ' Accumulates the summary for this arrival. It is
                                                ' shown in the completion balloon and cleared only
                                                ' after all drives have been handled.
                                                Me.delete = Me.delete & "Deleted : " & f.FullName & vbNewLine
                                                Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                Me.NotifyIcon1.BalloonTipText = "Deleted : " & f.FullName
                                                ' Each shortcut gets its own balloon naming it,
                                                ' which replaces the previous one.
                                                Me.NotifyIcon1.ShowBalloonTip(1)
                                            Catch
                                                ' The failure balloon names the shortcut that could
                                                ' not be handled; the remaining shortcuts are still
                                                ' tried.
                                                Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                Me.NotifyIcon1.BalloonTipText = "Can't delete : " & f.FullName
                                                Me.NotifyIcon1.ShowBalloonTip(1)
                                            End Try
                                        Next
                                    Else
                                    End If
                                Catch
                                End Try

                                ' Autorun handling runs only when the drive root holds an
                                ' Autorun.inf file. The file is read four times, once per key, and
                                ' deleted only after those reads, because each pass reopens it.
                                If File.Exists(drive.Name & "\Autorun.inf") Then
                                    Try
                                        ' Encoding.Default decodes the file with the system's ANSI
                                        ' code page.
                                        myReader1 = New StreamReader(drive.Name & "Autorun.inf", System.Text.Encoding.Default)
                                        Do
                                            ' Upper-casing makes the key search case-insensitive.
                                            ' It also leaves the extracted path in capitals, which
                                            ' still resolves because Windows file names are
                                            ' case-insensitive.
                                            autorunLine = UCase(myReader1.ReadLine)
                                            ' InStr finds the key anywhere in the line, and
                                            ' Replace removes every occurrence of it. For the line
                                            ' open=setup.exe, the text becomes OPEN=SETUP.EXE, a1
                                            ' becomes SETUP.EXE, and on drive E:\ the path checked
                                            ' is E:\SETUP.EXE.
                                            If InStr(autorunLine, "OPEN=") > 0 Then
                                                a1 = autorunLine
                                                a1 = a1.Replace("OPEN=", "")
                                                ' A key with no value, such as a bare OPEN=, leaves
                                                ' a1 empty, and the line is skipped.
                                                If a1 = "" Then
                                                Else
                                                    Try
                                                        Dim CanKill As Object
                                                        ' The autokill value decides between silent deletion
                                                        ' and asking the user. Any value other than "1"
                                                        ' leads to a prompt. A missing value throws into the
                                                        ' Catch below, which also prompts.
                                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                                        If CanKill = "1" Then
                                                            ' The path is the drive root joined with the value
                                                            ' exactly as written in the file. A value that names
                                                            ' no existing file causes nothing to be deleted.
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                ' Exit Try leaves the whole Try statement, so
                                                                ' nothing is logged, listed or announced for a file
                                                                ' that is not there.
                                                                Exit Try
                                                            End If
                                                            ' Logged only after a successful delete. The CR LF
                                                            ' ending keeps entries appended on the same day on
                                                            ' separate lines.
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            ' The balloon shows the whole accumulated summary
                                                            ' rather than just this file, so its text grows as
                                                            ' the scan proceeds.
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                            Dim ans As String
                                                            ' The scan runs inside window message handling on
                                                            ' the UI thread. This modal prompt therefore holds
                                                            ' up both the scan and the window until the user
                                                            ' answers.
                                                            ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                            ' Only a Yes answer deletes. No leaves the file in
                                                            ' place and logs nothing.
                                                            If ans = vbYes Then
                                                                If File.Exists(drive.Name & a1) Then
                                                                    File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                    File.Delete(drive.Name & a1)
                                                                Else
                                                                    Exit Try
                                                                End If
                                                                Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                                Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                                Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                                Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                                Me.NotifyIcon1.BalloonTipText = delete
                                                                Me.NotifyIcon1.ShowBalloonTip(1)
                                                            Else
                                                            End If
                                                        End If
                                                    Catch
                                                        ' Reached when the registry read throws, or when
                                                        ' deletion or logging fails on the silent path.
                                                        ' After a Yes the file is checked again, so a file
                                                        ' already removed before the failure ends in Exit
                                                        ' Try instead of a second delete.
                                                        Dim ans As String
                                                        ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                        If ans = vbYes Then
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                Exit Try
                                                            End If
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                        End If
                                                    End Try
                                                End If
                                            End If
                                        Loop While myReader1.Peek <> -1
                                        ' Releases the file handle so this pass does not hold
                                        ' Autorun.inf open when the final step deletes it.
                                        myReader1.Close()
                                    Catch
                                        ' The reader is also closed on failure. The balloon quotes
                                        ' a1 as it stands, which may be a value from an earlier
                                        ' line, pass or drive.
                                        If myReader1 IsNot Nothing Then myReader1.Close()
                                        Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        Me.NotifyIcon1.BalloonTipText = "Can't delete " & drive.Name & a1
                                        Me.NotifyIcon1.ShowBalloonTip(1)
                                    End Try
                                    Try
                                        ' Second pass: the file is reopened and read from the
                                        ' start to collect ICON= entries.
                                        myReader1 = New StreamReader(drive.Name & "Autorun.inf", System.Text.Encoding.Default)
                                        Do
                                            ' Only lines holding ICON= are acted on, so OPEN=
                                            ' lines read again in this pass are ignored.
                                            autorunLine = UCase(myReader1.ReadLine)
                                            If InStr(autorunLine, "ICON=") > 0 Then
                                                a1 = autorunLine
                                                ' For ICON=APP.EXE,0, a1 becomes APP.EXE,0. The
                                                ' whole remainder, index included, is joined to the
                                                ' drive root, and only an existing file of exactly
                                                ' that name is deleted.
                                                a1 = a1.Replace("ICON=", "")
                                                If a1 = "" Then
                                                Else
                                                    Try
                                                        Dim CanKill As Object
                                                        ' The switch is read again for each entry, so a
                                                        ' change made while a prompt is open takes effect
                                                        ' for the next entry.
                                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                                        If CanKill = "1" Then
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                Exit Try
                                                            End If
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            ' As in the first pass, the balloon carries the
                                                            ' running summary of every deletion so far in this
                                                            ' arrival.
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                            Dim ans As String
                                                            ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                            If ans = vbYes Then
                                                                If File.Exists(drive.Name & a1) Then
                                                                    File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                    File.Delete(drive.Name & a1)
                                                                Else
                                                                    Exit Try
                                                                End If
                                                                Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                                Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                                Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                                Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                                Me.NotifyIcon1.BalloonTipText = delete
                                                                Me.NotifyIcon1.ShowBalloonTip(1)
                                                            Else
                                                            End If
                                                        End If
                                                    Catch
                                                        ' A missing switch or a failed delete falls back to
                                                        ' asking, exactly as in the OPEN pass.
                                                        Dim ans As String
                                                        ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                        If ans = vbYes Then
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                Exit Try
                                                            End If
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                        End If
                                                    End Try
                                                End If
                                            End If
                                        Loop While myReader1.Peek <> -1
                                        ' As in the first pass, the reader is closed whether the
                                        ' pass completes or fails.
                                        myReader1.Close()
                                    Catch
                                        If myReader1 IsNot Nothing Then myReader1.Close()
                                        Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        Me.NotifyIcon1.BalloonTipText = "Can't delete " & drive.Name & a1
                                        Me.NotifyIcon1.ShowBalloonTip(1)
                                    End Try
                                    Try
                                        ' Third pass for SHELL\INSTALL=. The backslash is literal
                                        ' in VB strings, and a line such as SHELL\INSTALL\COMMAND=
                                        ' does not contain this key, so it is not matched.
                                        myReader1 = New StreamReader(drive.Name & "Autorun.inf", System.Text.Encoding.Default)
                                        Do
                                            autorunLine = UCase(myReader1.ReadLine)
                                            If InStr(autorunLine, "SHELL\INSTALL=") > 0 Then
                                                a1 = autorunLine
                                                ' For shell\install=run.exe, a1 becomes RUN.EXE and
                                                ' the path checked is the drive root followed by
                                                ' RUN.EXE.
                                                a1 = a1.Replace("SHELL\INSTALL=", "")
                                                If a1 = "" Then
                                                Else
                                                    Try
                                                        Dim CanKill As Object
                                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                                        If CanKill = "1" Then
                                                            ' A value naming a folder fails File.Exists, which
                                                            ' returns false for directories, so it is left
                                                            ' alone.
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                Exit Try
                                                            End If
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                            Dim ans As String
                                                            ' The prompt shows the full joined path, so the user
                                                            ' sees exactly which file would be removed.
                                                            ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                            If ans = vbYes Then
                                                                If File.Exists(drive.Name & a1) Then
                                                                    File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                    File.Delete(drive.Name & a1)
                                                                Else
                                                                    Exit Try
                                                                End If
                                                                Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                                Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                                Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                                Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                                Me.NotifyIcon1.BalloonTipText = delete
                                                                Me.NotifyIcon1.ShowBalloonTip(1)
                                                            Else
                                                            End If
                                                        End If
                                                    Catch
                                                        ' Reached on a missing switch or on a failure in the
                                                        ' silent path; the user decides here.
                                                        Dim ans As String
                                                        ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                        If ans = vbYes Then
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                Exit Try
                                                            End If
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                        End If
                                                    End Try
                                                End If
                                            End If
                                        Loop While myReader1.Peek <> -1
                                        myReader1.Close()
                                    Catch
                                        If myReader1 IsNot Nothing Then myReader1.Close()
                                        Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        Me.NotifyIcon1.BalloonTipText = "Can't delete " & drive.Name & a1
                                        Me.NotifyIcon1.ShowBalloonTip(1)
                                    End Try
                                    Try
                                        ' Fourth pass for SHELLEXECUTE=. That key contains none of
                                        ' OPEN=, ICON= or SHELL\INSTALL=, so these lines are
                                        ' handled only here.
                                        myReader1 = New StreamReader(drive.Name & "Autorun.inf", System.Text.Encoding.Default)
                                        Do
                                            autorunLine = UCase(myReader1.ReadLine)
                                            If InStr(autorunLine, "SHELLEXECUTE=") > 0 Then
                                                a1 = autorunLine
                                                ' For shellexecute=go.exe, a1 becomes GO.EXE and is
                                                ' joined to the drive root.
                                                a1 = a1.Replace("SHELLEXECUTE=", "")
                                                If a1 = "" Then
                                                Else
                                                    Try
                                                        Dim CanKill As Object
                                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                                        If CanKill = "1" Then
                                                            ' The same existence guard applies, so a value that
                                                            ' names nothing on the drive produces no deletion
                                                            ' and no log line.
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                Exit Try
                                                            End If
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                            Dim ans As String
                                                            ' Without the silent switch, each entry found is
                                                            ' confirmed separately, so one file can prompt once
                                                            ' in each pass where it is named.
                                                            ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                            If ans = vbYes Then
                                                                If File.Exists(drive.Name & a1) Then
                                                                    File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                    File.Delete(drive.Name & a1)
                                                                Else
                                                                    Exit Try
                                                                End If
                                                                Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                                Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                                Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                                Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                                Me.NotifyIcon1.BalloonTipText = delete
                                                                Me.NotifyIcon1.ShowBalloonTip(1)
                                                            Else
                                                            End If
                                                        End If
                                                    Catch
                                                        ' The fallback prompt follows the same
                                                        ' delete-then-log order as the other passes.
                                                        Dim ans As String
                                                        ans = MsgBox("Do you want to delete " & drive.Name & a1 & "?", vbYesNo)
                                                        If ans = vbYes Then
                                                            If File.Exists(drive.Name & a1) Then
                                                                File.SetAttributes(drive.Name & a1, FileAttributes.Normal)
                                                                File.Delete(drive.Name & a1)
                                                            Else
                                                                Exit Try
                                                            End If
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & a1 & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & a1)
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & a1 & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        Else
                                                        End If
                                                    End Try
                                                End If
                                            End If
                                        Loop While myReader1.Peek <> -1
                                        ' Together with the close in the Catch, this releases the
                                        ' file before the final step deletes it.
                                        myReader1.Close()
                                    Catch
                                        If myReader1 IsNot Nothing Then myReader1.Close()
                                        Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        Me.NotifyIcon1.BalloonTipText = "Can't delete " & drive.Name & a1
                                        Me.NotifyIcon1.ShowBalloonTip(1)
                                    End Try
                                    ' Final step: removes Autorun.inf itself and then reserves its
                                    ' name with a folder. It comes after the four passes because
                                    ' each of them reopens the file.
                                    Try
                                        If File.Exists(drive.Name & "\Autorun.inf") Then

                                            Dim CanKill2 As Object
                                            ' The switch is read once more. If the value is
                                            ' missing, the read throws into the outer Catch below,
                                            ' which prompts instead.
                                            CanKill2 = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                            If CanKill2 = "1" Then
                                                Try
                                                    If File.Exists(drive.Name & "\Autorun.inf") Then
                                                        File.SetAttributes(drive.Name & "\Autorun.inf", FileAttributes.Normal)
                                                        File.Delete(drive.Name & "\Autorun.inf")
                                                    End If
                                                    ' Here the summary and balloon come before the
                                                    ' report and list entries, the reverse of the order
                                                    ' in the earlier passes.
                                                    Me.delete = Me.delete & "Deleted : " & drive.Name & "Autorun.inf" & vbNewLine
                                                    Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    Me.NotifyIcon1.BalloonTipText = delete
                                                    Me.NotifyIcon1.ShowBalloonTip(1)
                                                    ' Report and list lines use the drive root followed
                                                    ' by Autorun.inf, such as E:\Autorun.inf.
                                                    Dim target1 As String = "Deleted : " & time & " - " & drive.Name & "Autorun.inf" & vbCrLf
                                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                    Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & "Autorun.inf")
                                                    ' A folder named Autorun.inf occupies the name in
                                                    ' the root, so no file of that name can be created
                                                    ' there while the folder exists. If the file is
                                                    ' still present, CreateDirectory throws and the
                                                    ' Catch shows the can't-delete balloon.
                                                    Directory.CreateDirectory(drive.Name & "Autorun.inf")
                                                    ' vbHidden has the same value as
                                                    ' FileAttributes.Hidden, and File.SetAttributes
                                                    ' applies it to the new folder.
                                                    IO.File.SetAttributes(drive.Name & "Autorun.inf", vbHidden)
                                                Catch
                                                    Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    Me.NotifyIcon1.BalloonTipText = "Can't delete " & drive.Name & "Autorun.inf"
                                                    Me.NotifyIcon1.ShowBalloonTip(1)
                                                End Try
                                            Else
                                                ' Without silent removal the user is asked. A No
                                                ' leaves the file in place and skips creating the
                                                ' folder.
                                                If File.Exists(drive.Name & "\Autorun.inf") Then
                                                    Dim ans As String
                                                    ans = MsgBox("Do you want to delete " & drive.Name & "Autorun.inf ?", vbYesNo)
                                                    If ans = vbYes Then
                                                        Try
                                                            If File.Exists(drive.Name & "\Autorun.inf") Then
                                                                File.SetAttributes(drive.Name & "\Autorun.inf", FileAttributes.Normal)
                                                                File.Delete(drive.Name & "\Autorun.inf")
                                                            End If
                                                            Me.delete = Me.delete & "Deleted : " & drive.Name & "Autorun.inf" & vbNewLine
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = delete
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                            Dim target1 As String = "Deleted : " & time & " - " & drive.Name & "Autorun.inf" & vbCrLf
                                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                            Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & "Autorun.inf")
                                                            ' The folder is also created after a confirmed
                                                            ' delete, so the name is reserved on both the silent
                                                            ' and the prompted path.
                                                            Directory.CreateDirectory(drive.Name & "Autorun.inf")
                                                            IO.File.SetAttributes(drive.Name & "Autorun.inf", vbHidden)
                                                        Catch
                                                            Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                            Me.NotifyIcon1.BalloonTipText = "Can't delete " & drive.Name & "Autorun.inf"
                                                            Me.NotifyIcon1.ShowBalloonTip(1)
                                                        End Try
                                                    Else
                                                    End If
                                                Else
                                                End If
                                            End If
                                        End If
                                    Catch
                                        ' Reached when reading the autokill value throws. The user
                                        ' is asked instead, and a Yes runs the same
                                        ' delete-and-reserve steps.
                                        If File.Exists(drive.Name & "\Autorun.inf") Then
                                            Dim ans As String
                                            ans = MsgBox("Do you want to delete " & drive.Name & "Autorun.inf ?", vbYesNo)
                                            If ans = vbYes Then
                                                Try
                                                    If File.Exists(drive.Name & "\Autorun.inf") Then
                                                        File.SetAttributes(drive.Name & "\Autorun.inf", FileAttributes.Normal)
                                                        File.Delete(drive.Name & "\Autorun.inf")
                                                    End If
                                                    Me.delete = Me.delete & "Deleted : " & drive.Name & "Autorun.inf" & vbNewLine
                                                    Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    Me.NotifyIcon1.BalloonTipText = delete
                                                    Me.NotifyIcon1.ShowBalloonTip(1)
                                                    Dim target1 As String = "Deleted : " & time & " - " & drive.Name & "Autorun.inf" & vbCrLf
                                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Today.Day & "-" & Today.Month & "-" & Today.Year, target1, True)
                                                    Protection1.ListBox1.Items.Add("Deleted : " & time & " - " & drive.Name & "Autorun.inf")
                                                    Directory.CreateDirectory(drive.Name & "Autorun.inf")
                                                    ' The reserving folder is created here too, so every
                                                    ' route that deletes Autorun.inf ends with the
                                                    ' folder in place.
                                                    IO.File.SetAttributes(drive.Name & "Autorun.inf", vbHidden)
                                                Catch
                                                    Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    Me.NotifyIcon1.BalloonTipText = "Can't delete " & drive.Name & "Autorun.inf"
                                                    Me.NotifyIcon1.ShowBalloonTip(1)
                                                End Try
                                            End If
                                        End If
                                    End Try
                                End If
                            End If
                        Next
                    Else
                        ' Realtime protection is off, so the message goes to the base handler and
                        ' the method returns without showing a completion balloon.
                        MyBase.WndProc(m)
                        Exit Sub
                    End If

                Catch
                    ' Any exception that escapes the scan, including a missing realtime value,
                    ' lands here. The message still reaches the base handler, but the summary in
                    ' delete is neither shown nor cleared.
                    MyBase.WndProc(m)
                    Exit Sub
                End Try
                ' Runs only after every drive has been scanned. It shows the accumulated summary,
                ' which is empty when nothing was deleted.
                Me.NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                Me.NotifyIcon1.BalloonTipText = "Scan Completed!" & vbNewLine & delete
                Me.NotifyIcon1.ShowBalloonTip(1)
                ' Clearing the summary keeps the next arrival's balloons from repeating this
                ' arrival's deletions.
                delete = ""
            End If
        End If

        ' All other messages, including non-arrival device changes, get default processing here.
        MyBase.WndProc(m)
    End Sub
End Class
