Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scans the root of every drive for an Autorun.inf and removes the files it names, then
    ''' removes the .inf itself. For each drive that has the file, it makes four separate reading
    ''' passes, one each for OPEN=, ICON=, SHELL\INSTALL= and SHELLEXECUTE=, and then a final step
    ''' for Autorun.inf. Each removal is appended to the day's report file, added to
    ''' Protection1.ListBox1 and accumulated in the form field delete, which feeds the balloon text.
    ''' The autokill registry value decides whether files are deleted without asking or only after a
    ''' Yes in a prompt.
    ''' </summary>
    Private Sub ScanAutorunToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanAutorunToolStripMenuItem.Click
        ' The late-bound shell object is used only for RegRead. RegRead throws when the named
        ' value does not exist, and several Catch blocks below rely on that to fall back to a
        ' different path.
        Dim shell = CreateObject("WScript.Shell")
        Try
            ' The scan runs only when the realtime value is exactly "1". Any other value reaches
            ' the Else and returns. A missing value throws into the outer Catch and also returns.
            ' In both cases no balloon is shown.
            If shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\realtime") = "1" Then
                Dim dtime As String
                ' The time is taken once, before the drive loop, so every report line and list
                ' entry from this run carries the same time rather than the moment of each
                ' deletion.
                dtime = CStr(DateTime.Now)
                Dim oDrives() As System.IO.DriveInfo
                ' GetDrives lists every drive letter, including removable or optical drives with
                ' no media. File.Exists returns False on any error, so drives that are not ready
                ' are skipped quietly below.
                oDrives = System.IO.DriveInfo.GetDrives()
                For Each oDrive In oDrives
                    ' DriveInfo.Name already ends with a backslash (for example "E:\"), so this
                    ' check path holds a doubled separator. The readers below build Name &
                    ' "Autorun.inf" without the extra backslash.
                    If IO.File.Exists(oDrive.Name & "\" & "Autorun.inf") Then
                        Try
                            ' First pass (OPEN=). A fresh reader is opened for each of the four
                            ' passes so that each starts at the top of the file. Each pass has its
                            ' own Catch, so a failure while opening or reading in one pass still
                            ' lets the next pass run.
                            myReader1 = New System.IO.StreamReader(oDrive.Name & "Autorun.inf", System.Text.Encoding.Default)
                            Do
                                ' Uppercasing makes the key match case-insensitive, so
                                ' "open=x.exe" is found too, and a1 stays in uppercase. If
                                ' ReadLine returns Nothing, InStr treats it as an empty string and
                                ' returns 0, so no key is matched.
                                autorunLine = UCase(myReader1.ReadLine())
                                ' InStr finds the key anywhere in the line, not only at its start.
                                If InStr(autorunLine, "OPEN=") > 0 Then
                                    a1 = autorunLine
                                    ' Removing the key leaves the rest of the line as a path
                                    ' relative to the drive root. For example, "OPEN=VIRUS.EXE" on
                                    ' drive "E:\" gives a1 = "VIRUS.EXE" and the target
                                    ' E:\VIRUS.EXE. Any text before the key, and any arguments
                                    ' after the file name, stay in a1.
                                    a1 = a1.Replace("OPEN=", "")
                                    ' A line that is only "OPEN=" leaves a1 empty. Skipping it
                                    ' stops the drive root itself from being treated as the
                                    ' target.
                                    If a1 <> "" Then
                                        Try
                                            ' There are three outcomes here. An autokill value of
                                            ' "1" deletes without asking. Any other value goes to
                                            ' the Else, which asks the user. A missing value makes
                                            ' RegRead throw, so the Catch asks as well. The Catch
                                            ' also runs if the unattended deletion or its logging
                                            ' throws, which leads to a prompt and a second
                                            ' attempt.
                                            If shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill") = "1" Then
                                                ' The attributes are reset to Normal first because
                                                ' File.Delete fails on a read-only file. If the
                                                ' target does not exist, Exit Try leaves the block
                                                ' at once, so no report line, list entry or balloon
                                                ' is produced.
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                ' The report line includes the scan time. The entry
                                                ' added to delete below does not.
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                ' The report file name is the current day, month and
                                                ' year joined by dashes, with no leading zeros and
                                                ' no extension, for example "5-3-" followed by the
                                                ' year. The final True appends, so every scan on the
                                                ' same day writes to one file. That file sits in the
                                                ' Report folder that Form1_Load creates.
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                ' The same entry is shown in the Protection panel's
                                                ' list, so the deletion is visible in the window as
                                                ' well as in the report.
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                ' delete builds up across every drive and every pass
                                                ' of this run. Each balloon therefore lists all
                                                ' deletions so far, not just this one.
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                ' Each deletion replaces the balloon at once with
                                                ' the updated list.
                                                NotifyIcon1.ShowBalloonTip(1)
                                            Else
                                                ' MsgBox returns a MsgBoxResult. Storing it in a
                                                ' String gives its numeric text, so Yes becomes "6".
                                                Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                                ' Visual Basic converts "6" to a number for this
                                                ' comparison, and Yes is 6. Any other answer, such
                                                ' as No (7), skips the target without writing a
                                                ' report line or list entry.
                                                If rezult = 6 Then
                                                    If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                    Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                    Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                    Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    NotifyIcon1.BalloonTipText = delete
                                                    NotifyIcon1.ShowBalloonTip(1)
                                                End If
                                            End If
                                        Catch
                                            ' This prompt is reached when reading autokill throws
                                            ' or when any step of the branch above throws. The
                                            ' File.Exists check that follows stops a second delete
                                            ' if the unattended branch had already removed the
                                            ' file.
                                            Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                            If rezult = 6 Then
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End Try
                                    End If
                                End If
                            Loop Until myReader1.Peek = -1
                            ' The Do loop reads at least one line and stops once Peek returns -1
                            ' at the end of the stream. Closing the reader here releases
                            ' Autorun.inf so the later passes and the final step can open or
                            ' delete it.
                            myReader1.Close()
                        Catch
                            ' The reader is closed on failure too, so a pass that throws does not
                            ' leave the .inf open and block the passes that follow.
                            If myReader1 IsNot Nothing Then myReader1.Close()
                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                            ' A failed pass only shows a balloon. Nothing is written to the report
                            ' or the list for it.
                            NotifyIcon1.BalloonTipText = "Can't delete " & oDrive.Name & a1
                            NotifyIcon1.ShowBalloonTip(1)
                        End Try
                        Try
                            ' Second pass (ICON=). The icon file named by the .inf goes through
                            ' the same delete, prompt and report steps as the OPEN= target.
                            myReader1 = New System.IO.StreamReader(oDrive.Name & "Autorun.inf", System.Text.Encoding.Default)
                            Do
                                autorunLine = UCase(myReader1.ReadLine())
                                If InStr(autorunLine, "ICON=") > 0 Then
                                    a1 = autorunLine
                                    ' For example, "ICON=X.ICO" gives a1 = "X.ICO", and the target
                                    ' on drive E: becomes E:\X.ICO.
                                    a1 = a1.Replace("ICON=", "")
                                    If a1 <> "" Then
                                        Try
                                            ' The same three-way choice as in the first pass: "1"
                                            ' deletes unasked, another value prompts, and a
                                            ' missing value falls to the Catch prompt.
                                            If shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill") = "1" Then
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            Else
                                                Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                                If rezult = 6 Then
                                                    If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                    Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                    Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                    Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    NotifyIcon1.BalloonTipText = delete
                                                    NotifyIcon1.ShowBalloonTip(1)
                                                End If
                                            End If
                                        Catch
                                            Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                            If rezult = 6 Then
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End Try
                                    End If
                                End If
                            Loop Until myReader1.Peek = -1
                            ' Released before the third pass reopens the same file.
                            myReader1.Close()
                        Catch
                            If myReader1 IsNot Nothing Then myReader1.Close()
                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                            NotifyIcon1.BalloonTipText = "Can't delete " & oDrive.Name & a1
                            NotifyIcon1.ShowBalloonTip(1)
                        End Try
                        Try
                            ' Third pass (SHELL\INSTALL=). The backslash in the key is ordinary
                            ' text, because InStr and Replace do plain substring matching, not
                            ' pattern matching.
                            myReader1 = New System.IO.StreamReader(oDrive.Name & "Autorun.inf", System.Text.Encoding.Default)
                            Do
                                autorunLine = UCase(myReader1.ReadLine())
                                If InStr(autorunLine, "SHELL\INSTALL=") > 0 Then
                                    a1 = autorunLine
                                    ' For example, "SHELL\INSTALL=SETUP.EXE" gives a1 =
                                    ' "SETUP.EXE".
                                    a1 = a1.Replace("SHELL\INSTALL=", "")
                                    If a1 <> "" Then
                                        Try
                                            If shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill") = "1" Then
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            Else
                                                Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                                If rezult = 6 Then
                                                    If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                    Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                    Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                    Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    NotifyIcon1.BalloonTipText = delete
                                                    NotifyIcon1.ShowBalloonTip(1)
                                                End If
                                            End If
                                        Catch
                                            Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                            If rezult = 6 Then
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End Try
                                    End If
                                End If
                            Loop Until myReader1.Peek = -1
                            ' Released before the fourth pass reopens the file.
                            myReader1.Close()
                        Catch
                            If myReader1 IsNot Nothing Then myReader1.Close()
                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                            NotifyIcon1.BalloonTipText = "Can't delete " & oDrive.Name & a1
                            NotifyIcon1.ShowBalloonTip(1)
                        End Try
                        Try
                            ' Fourth pass (SHELLEXECUTE=). It uses the same delete, prompt, report
                            ' and balloon steps as the three passes before it.
                            myReader1 = New System.IO.StreamReader(oDrive.Name & "Autorun.inf", System.Text.Encoding.Default)
                            Do
                                autorunLine = UCase(myReader1.ReadLine())
                                If InStr(autorunLine, "SHELLEXECUTE=") > 0 Then
                                    a1 = autorunLine
                                    ' For example, "SHELLEXECUTE=RUN.EXE" gives a1 = "RUN.EXE",
                                    ' relative to the drive root.
                                    a1 = a1.Replace("SHELLEXECUTE=", "")
                                    If a1 <> "" Then
                                        Try
                                            If shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill") = "1" Then
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            Else
                                                Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                                If rezult = 6 Then
                                                    If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                    Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                    Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                    Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                    NotifyIcon1.BalloonTipText = delete
                                                    NotifyIcon1.ShowBalloonTip(1)
                                                End If
                                            End If
                                        Catch
                                            Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & a1 & "?", MsgBoxStyle.YesNo)
                                            If rezult = 6 Then
                                                If IO.File.Exists(oDrive.Name & a1) Then IO.File.SetAttributes(oDrive.Name & a1, IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & a1) Else Exit Try
                                                Dim datdel As String = "Deleted : " & dtime & " - " & oDrive.Name & a1 & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & a1)
                                                Me.delete = delete & "Deleted : " & oDrive.Name & a1 & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End Try
                                    End If
                                End If
                            Loop Until myReader1.Peek = -1
                            ' This is the last reader on this drive's .inf. With it closed, the
                            ' final step can delete the file.
                            myReader1.Close()
                        Catch
                            If myReader1 IsNot Nothing Then myReader1.Close()
                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                            NotifyIcon1.BalloonTipText = "Can't delete " & oDrive.Name & a1
                            NotifyIcon1.ShowBalloonTip(1)
                        End Try
                        ' Final step: Autorun.inf itself is removed, only after all four readers
                        ' have been closed. Its existence is checked again before deleting.
                        Try
                            If IO.File.Exists(oDrive.Name & "\" & "Autorun.inf") Then
                                ' The same autokill rule decides here. A missing value throws out
                                ' to the Catch further down, which prompts instead of deleting
                                ' unasked.
                                If shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill") = "1" Then
                                    Try
                                        ' Normal attributes are set before File.Delete, because a
                                        ' read-only .inf would otherwise make the delete throw.
                                        If IO.File.Exists(oDrive.Name & "\" & "Autorun.inf") Then IO.File.SetAttributes(oDrive.Name & "\" & "Autorun.inf", IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & "\" & "Autorun.inf")
                                        ' For the .inf, the balloon is updated before the report
                                        ' line is written, the reverse of the order used for the
                                        ' target files.
                                        delete = delete & "Deleted : " & oDrive.Name & "Autorun.inf" & vbCrLf
                                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        NotifyIcon1.BalloonTipText = delete
                                        NotifyIcon1.ShowBalloonTip(1)
                                        Dim datdel = "Deleted : " & dtime & " - " & oDrive.Name & "Autorun.inf" & vbCrLf
                                        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                        Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & "Autorun.inf")
                                        ' After the file is deleted, a directory of the same name
                                        ' is created. A file and a directory cannot share a name
                                        ' in one folder, so no new Autorun.inf file can be written
                                        ' to the root while this directory exists.
                                        IO.Directory.CreateDirectory(oDrive.Name & "Autorun.inf")
                                        ' SetAttributes also works on directories. Here it
                                        ' replaces the directory's attributes with Hidden only.
                                        IO.File.SetAttributes(oDrive.Name & "Autorun.inf", IO.FileAttributes.Hidden)
                                    Catch
                                        ' Any exception during the delete, the logging or the
                                        ' directory creation lands here. Steps finished before the
                                        ' failure are not undone.
                                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        NotifyIcon1.BalloonTipText = "Can't delete " & oDrive.Name & "Autorun.inf"
                                        NotifyIcon1.ShowBalloonTip(1)
                                    End Try
                                Else
                                    If IO.File.Exists(oDrive.Name & "\" & "Autorun.inf") Then
                                        ' This is the path for any autokill value other than "1":
                                        ' the .inf is deleted only after the user answers Yes.
                                        Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & "Autorun.inf ?", MsgBoxStyle.YesNo)
                                        If rezult = 6 Then
                                            Try
                                                If IO.File.Exists(oDrive.Name & "\" & "Autorun.inf") Then IO.File.SetAttributes(oDrive.Name & "\" & "Autorun.inf", IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & "\" & "Autorun.inf")
                                                delete = delete & "Deleted : " & oDrive.Name & "Autorun.inf" & vbCrLf
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                                Dim datdel = "Deleted : " & dtime & " - " & oDrive.Name & "Autorun.inf" & vbCrLf
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & "Autorun.inf")
                                                IO.Directory.CreateDirectory(oDrive.Name & "Autorun.inf")
                                                IO.File.SetAttributes(oDrive.Name & "Autorun.inf", IO.FileAttributes.Hidden)
                                            Catch
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = "Can't delete " & oDrive.Name & "Autorun.inf"
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End Try
                                        End If
                                    End If
                                End If
                            End If
                        Catch
                            ' This outer Catch is reached when reading autokill throws, for
                            ' example when the value is missing. The user is then asked before the
                            ' .inf is deleted.
                            If IO.File.Exists(oDrive.Name & "\" & "Autorun.inf") Then
                                Dim rezult As String = MsgBox("Do you want to delete " & oDrive.Name & "Autorun.inf ?", MsgBoxStyle.YesNo)
                                If rezult = 6 Then
                                    Try
                                        If IO.File.Exists(oDrive.Name & "\" & "Autorun.inf") Then IO.File.SetAttributes(oDrive.Name & "\" & "Autorun.inf", IO.FileAttributes.Normal) : IO.File.Delete(oDrive.Name & "\" & "Autorun.inf")
                                        delete = delete & "Deleted : " & oDrive.Name & "Autorun.inf" & vbCrLf
                                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        NotifyIcon1.BalloonTipText = delete
                                        NotifyIcon1.ShowBalloonTip(1)
                                        Dim datdel = "Deleted : " & dtime & " - " & oDrive.Name & "Autorun.inf" & vbCrLf
                                        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString & "\Report\" & Date.Today.Day & "-" & Date.Today.Month & "-" & Date.Today.Year, datdel, True)
                                        Protection1.ListBox1.Items.Add("Deleted : " & dtime & " - " & oDrive.Name & "Autorun.inf")
                                        ' The same guard directory is created on this prompted
                                        ' path, so every path that deletes the .inf leaves a
                                        ' hidden directory in its place.
                                        IO.Directory.CreateDirectory(oDrive.Name & "Autorun.inf")
                                        IO.File.SetAttributes(oDrive.Name & "Autorun.inf", IO.FileAttributes.Hidden)
                                    Catch
                                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                        NotifyIcon1.BalloonTipText = "Can't delete " & oDrive.Name & "Autorun.inf"
                                        NotifyIcon1.ShowBalloonTip(1)
                                    End Try
                                End If
                            End If
                        End Try
                    End If
                Next
            Else
                ' Reached when realtime holds anything other than "1". The method returns without
                ' scanning or showing a balloon.
                Exit Sub
            End If
        Catch
            ' Any exception that escapes the inner handlers, including a missing realtime value,
            ' ends the method silently. Only a scan that reaches the end below shows the
            ' completion balloon and clears delete.
            Exit Sub
        End Try
        ' Reached after every drive has been processed. The balloon shows all deletions from this
        ' run, or only "Scan Completed!" when there were none.
        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
        NotifyIcon1.BalloonTipText = "Scan Completed!" & vbCrLf & delete
        NotifyIcon1.ShowBalloonTip(1)
        ' delete is cleared so the next scan's balloons start from an empty list.
        delete = ""
    End Sub


End Class
