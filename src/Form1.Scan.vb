Imports System.IO
Imports System.Text
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when PictureBox2 is clicked. For each drive, it looks for Autorun.inf in the drive root
    ''' and reads it four times, once for each of the keys OPEN=, ICON=, SHELL\INSTALL= and
    ''' SHELLEXECUTE=. Each file those keys name is deleted, either automatically or after the user
    ''' answers a prompt. The Autorun.inf itself is deleted last and replaced by a hidden directory
    ''' with the same name. Every deletion is added to a daily report file, to Protection1's list
    ''' and to the running `delete` text that the tray balloon shows.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' Late-bound COM shell object. Its only use here is RegRead of the autokill switch.
        Dim WSHShell = CreateObject("WScript.Shell")
        ' Object, because RegRead returns a late-bound value whose type depends on the kind of
        ' registry value stored.
        Dim CanKill As Object
        Try
            ' Captured once before the loop, so every report entry from this scan carries the same
            ' timestamp. The Date-to-String conversion follows the current culture's format.
            Dim dtime As String = Date.Now
            ' d.Name is a root such as "E:\" and already ends in a backslash. The paths built
            ' below therefore look like "E:\Autorun.inf" and "E:\" + target.
            For Each d As DriveInfo In DriveInfo.GetDrives
                ' File.Exists returns False rather than throwing for drives that are not ready,
                ' such as an empty card reader. Drives like that are simply skipped.
                If File.Exists(d.Name + "\" + "Autorun.inf") Then
                    Try
                        ' myReader1, autorunLine, a1 and `delete` are not locals. They keep their
                        ' values between passes, between drives and between clicks.
                        ' Encoding.Default reads the file in the system ANSI code page.
                        myReader1 = New StreamReader(d.Name & "Autorun.inf", Encoding.Default)
                        Do
                            ' UCase makes the key match case-insensitive. It also upper-cases the
                            ' extracted target name, so "open=run.exe" becomes the path
                            ' "E:\RUN.EXE".
                            autorunLine = UCase(myReader1.ReadLine)
                            ' InStr matches the key anywhere in the line, not only at its start.
                            ' "SHELL\OPEN=X" also matches and leaves a1 = "SHELL\X" after the
                            ' Replace below.
                            If InStr(autorunLine, "OPEN=") > 0 Then

                                a1 = autorunLine
                                ' Replace strips every occurrence of the key and keeps the rest of
                                ' the line as it is. "OPEN=RUN.EXE /S" gives "RUN.EXE /S", which
                                ' names no existing file, so nothing is deleted for that line.
                                a1 = a1.Replace("OPEN=", "")

                                ' Skips lines such as "OPEN=" that carry no value.
                                If a1 <> "" Then
                                    Try
                                        ' The registry value is re-read for every matching line.
                                        ' If it is missing or unreadable, RegRead throws, and the
                                        ' Catch below falls back to asking the user.
                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                        ' Only a value equal to "1" enables deletion without
                                        ' asking. Any other value leads to the Yes/No prompt.
                                        If CanKill = "1" Then
                                            If File.Exists(d.Name + a1) Then
                                                ' Attributes are reset to Normal first because
                                                ' File.Delete refuses read-only files. Clearing them
                                                ' also removes any hidden and system flags.
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                ' A target that does not exist leaves the inner Try
                                                ' before anything is logged. Scanning then continues
                                                ' with the next line of Autorun.inf.
                                                Exit Try
                                            End If
                                            ' Report line format: "Deleted : <scan time> - <path>"
                                            ' followed by a newline.
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            ' Appends to a file under Report in the application
                                            ' directory. The file is named day-month-year, with no
                                            ' zero padding and no extension. An exception from
                                            ' this write lands in the Catch below, which then
                                            ' prompts about the same path.
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)
                                            ' Adds the entry without the trailing newline to the
                                            ' list box on the Protection1 form.
                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            ' `delete` accumulates across lines, passes and
                                            ' drives. It is cleared only after a completed scan,
                                            ' so each balloon shows every deletion made so far.
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            ' The balloon text is replaced on each deletion, so
                                            ' every new tip repeats the whole list gathered so
                                            ' far.
                                            NotifyIcon1.ShowBalloonTip(1)
                                        Else
                                            Dim rResult As String
                                            ' The MsgBox result is stored in a String, and the
                                            ' comparison below converts it back. Only a Yes answer
                                            ' leads to a deletion.
                                            rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                            ' A No answer deletes and logs nothing, and scanning
                                            ' moves on to the next line.
                                            If rResult = vbYes Then
                                                If File.Exists(d.Name + a1) Then
                                                    File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                    File.Delete(d.Name + a1)
                                                Else
                                                    Exit Try
                                                End If
                                                Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)
                                                Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                                delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End If
                                    Catch
                                        ' Reached when the registry read failed, or when the
                                        ' automatic branch above threw. Either way the user is
                                        ' asked instead, with the same delete-and-log steps as the
                                        ' prompt branch.
                                        Dim rResult As String
                                        rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                        If rResult = vbYes Then
                                            If File.Exists(d.Name + a1) Then
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                Exit Try
                                            End If
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)
                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        End If
                                    End Try
                                End If
                            End If
                        Loop While Not myReader1.Peek = -1
                        ' Closing before the next pass lets that pass open the file again from the
                        ' start.
                        myReader1.Close()
                    Catch
                        ' Reached when opening or reading fails, or when a prompt-branch delete or
                        ' report write throws. The message uses whatever value a1 last held, which
                        ' may come from an earlier line or an earlier drive.
                        If myReader1 IsNot Nothing Then myReader1.Close()
                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                        NotifyIcon1.BalloonTipText = "Can't delete " + d.Name + a1
                        NotifyIcon1.ShowBalloonTip(1)
                    End Try

                    ' Second pass, for ICON=. Each key gets its own reader, opened fresh from the
                    ' start of the file, because the previous pass has already consumed and closed
                    ' its reader.
                    Try
                        myReader1 = New StreamReader(d.Name & "Autorun.inf", Encoding.Default)
                        Do
                            autorunLine = UCase(myReader1.ReadLine)
                            ' A value such as "ICON=X.ICO,0" becomes "X.ICO,0". That is not an
                            ' existing file, so nothing is deleted for it.
                            If InStr(autorunLine, "ICON=") > 0 Then
                                a1 = autorunLine
                                a1 = a1.Replace("ICON=", "")
                                If a1 <> "" Then
                                    Try
                                        ' Same autokill check as the OPEN= pass, with the same
                                        ' fallback to a prompt when the read fails.
                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                        If CanKill = "1" Then
                                            If File.Exists(d.Name + a1) Then
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                ' A missing icon file is skipped without a report
                                                ' entry.
                                                Exit Try
                                            End If
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            ' Same daily report file as the other passes. Entries
                                            ' from all passes and drives are appended in scan
                                            ' order.
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        Else
                                            ' Manual branch: identical steps, but only after the
                                            ' user confirms.
                                            Dim rResult As String
                                            rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                            If rResult = vbYes Then
                                                If File.Exists(d.Name + a1) Then
                                                    File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                    File.Delete(d.Name + a1)
                                                Else
                                                    Exit Try
                                                End If
                                                Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                                Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                                delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End If
                                    Catch
                                        ' Registry-failure fallback for the ICON= pass. It always
                                        ' prompts.
                                        Dim rResult As String
                                        rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                        If rResult = vbYes Then
                                            If File.Exists(d.Name + a1) Then
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                Exit Try
                                            End If
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        End If
                                    End Try
                                End If
                            End If
                        Loop While Not myReader1.Peek = -1
                        myReader1.Close()
                    Catch
                        ' Unlike the failure handlers of the other three passes, this one appends
                        ' its message to `delete`. The failure therefore also appears in the "Scan
                        ' Completed!" summary at the end.
                        If myReader1 IsNot Nothing Then myReader1.Close()
                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                        delete = delete + "Can't delete " + d.Name + a1
                        NotifyIcon1.BalloonTipText = delete
                        NotifyIcon1.ShowBalloonTip(1)
                    End Try

                    ' Third pass, for SHELL\INSTALL=. A line such as "SHELL\INSTALL\COMMAND=X"
                    ' does not contain this key, so it is not matched.
                    Try
                        myReader1 = New StreamReader(d.Name & "Autorun.inf", Encoding.Default)
                        Do
                            autorunLine = UCase(myReader1.ReadLine)
                            If InStr(autorunLine, "SHELL\INSTALL=") > 0 Then

                                a1 = autorunLine
                                ' "SHELL\INSTALL=SETUP.EXE" leaves a1 = "SETUP.EXE", which is then
                                ' checked as "E:\SETUP.EXE".
                                a1 = a1.Replace("SHELL\INSTALL=", "")

                                If a1 <> "" Then
                                    Try
                                        ' The same registry switch governs this key as well.
                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                        If CanKill = "1" Then
                                            If File.Exists(d.Name + a1) Then
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                ' A missing install target is skipped without any
                                                ' report entry.
                                                Exit Try
                                            End If
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        Else
                                            ' Prompt branch for SHELL\INSTALL targets. Declining
                                            ' leaves the file in place.
                                            Dim rResult As String
                                            rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                            If rResult = vbYes Then
                                                If File.Exists(d.Name + a1) Then
                                                    File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                    File.Delete(d.Name + a1)
                                                Else
                                                    Exit Try
                                                End If
                                                Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                                Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                                delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End If
                                    Catch
                                        ' Fallback prompt used when the autokill value cannot be
                                        ' read.
                                        Dim rResult As String
                                        rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                        If rResult = vbYes Then
                                            If File.Exists(d.Name + a1) Then
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                Exit Try
                                            End If
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        End If
                                    End Try
                                End If
                            End If
                        Loop While Not myReader1.Peek = -1
                        myReader1.Close()
                    Catch
                        ' This failure is shown in a balloon only and is not added to `delete`.
                        If myReader1 IsNot Nothing Then myReader1.Close()
                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                        NotifyIcon1.BalloonTipText = "Can't delete " + d.Name + a1
                        NotifyIcon1.ShowBalloonTip(1)
                    End Try

                    ' Fourth pass, for SHELLEXECUTE=. It must still run before the final step,
                    ' because the final step removes Autorun.inf.
                    Try
                        myReader1 = New StreamReader(d.Name & "Autorun.inf", Encoding.Default)
                        Do
                            autorunLine = UCase(myReader1.ReadLine)
                            If InStr(autorunLine, "SHELLEXECUTE=") > 0 Then

                                a1 = autorunLine
                                ' "SHELLEXECUTE=A.EXE" leaves a1 = "A.EXE", which is resolved
                                ' against the drive root.
                                a1 = a1.Replace("SHELLEXECUTE=", "")

                                If a1 <> "" Then
                                    Try
                                        ' Same autokill lookup as the earlier passes.
                                        CanKill = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                                        If CanKill = "1" Then
                                            If File.Exists(d.Name + a1) Then
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                ' A nonexistent target ends this line's handling
                                                ' silently.
                                                Exit Try
                                            End If
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        Else
                                            Dim rResult As String
                                            ' Asks before deleting the SHELLEXECUTE target when
                                            ' automatic mode is off.
                                            rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                            If rResult = vbYes Then
                                                If File.Exists(d.Name + a1) Then
                                                    File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                    File.Delete(d.Name + a1)
                                                Else
                                                    Exit Try
                                                End If
                                                Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                                My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                                Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                                delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                                NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                                NotifyIcon1.BalloonTipText = delete
                                                NotifyIcon1.ShowBalloonTip(1)
                                            End If
                                        End If
                                    Catch
                                        ' Prompt path taken when the registry read threw.
                                        Dim rResult As String
                                        rResult = MsgBox("Do you want to delete " + d.Name + a1 + "?", MsgBoxStyle.YesNo)
                                        If rResult = vbYes Then
                                            If File.Exists(d.Name + a1) Then
                                                File.SetAttributes(d.Name + a1, FileAttributes.Normal)
                                                File.Delete(d.Name + a1)
                                            Else
                                                Exit Try
                                            End If
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + a1 + Environment.NewLine
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)

                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + a1)
                                            delete = delete + "Deleted : " + d.Name + a1 + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        End If
                                    End Try
                                End If
                            End If
                        Loop While Not myReader1.Peek = -1
                        myReader1.Close()
                    Catch
                        ' Balloon-only failure notice, the same as the OPEN= and SHELL\INSTALL=
                        ' passes.
                        If myReader1 IsNot Nothing Then myReader1.Close()
                        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                        NotifyIcon1.BalloonTipText = "Can't delete " + d.Name + a1
                        NotifyIcon1.ShowBalloonTip(1)
                    End Try


                    ' Final step for the drive: Autorun.inf itself is removed only after all four
                    ' passes have read it.
                    Try
                        If File.Exists(d.Name + "\" + "Autorun.inf") Then
                            Dim CanKill2 As Object
                            ' A separate variable reads the same autokill value. If the read
                            ' throws, control goes to the outer Catch, which prompts.
                            CanKill2 = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill")
                            If CanKill2 = "1" Then
                                Try
                                    ' The existence check is repeated just before the delete,
                                    ' inside its own Try.
                                    If File.Exists(d.Name + "\" + "Autorun.inf") Then
                                        File.SetAttributes(d.Name + "\" + "Autorun.inf", FileAttributes.Normal)
                                        File.Delete(d.Name + "\" + "Autorun.inf")
                                    End If
                                    ' The balloon and the `delete` summary are updated before the
                                    ' report write and the directory creation. Any exception in
                                    ' those steps still ends in the Catch below.
                                    delete = delete + "Deleted : " + d.Name + "Autorun.inf" + Environment.NewLine
                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                    NotifyIcon1.BalloonTipText = delete
                                    NotifyIcon1.ShowBalloonTip(1)
                                    Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + "Autorun.inf" + Environment.NewLine
                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)
                                    Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + "Autorun.inf")
                                    ' A directory named Autorun.inf now occupies the name. A file
                                    ' called Autorun.inf cannot be created beside it in the same
                                    ' folder while it exists.
                                    System.IO.Directory.CreateDirectory(d.Name + "Autorun.inf")
                                    ' Sets Hidden as the directory's only settable attribute, so
                                    ' the placeholder does not show in normal listings.
                                    File.SetAttributes(d.Name + "Autorun.inf", FileAttributes.Hidden)
                                Catch
                                    ' Also reached when CreateDirectory fails, for example if the
                                    ' file could not actually be removed.
                                    delete = delete + "Can't delete " + d.Name + "Autorun.inf"
                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                    NotifyIcon1.BalloonTipText = delete
                                    NotifyIcon1.ShowBalloonTip(1)
                                End Try
                            Else
                                ' Manual mode: Autorun.inf is removed only after the user
                                ' confirms.
                                If File.Exists(d.Name + "\" + "Autorun.inf") Then
                                    Dim rResult As String
                                    rResult = MsgBox("Do you want to delete " + d.Name + "Autorun.inf ?", MsgBoxStyle.YesNo)
                                    If rResult = vbYes Then
                                        Try
                                            If File.Exists(d.Name + "\" + "Autorun.inf") Then
                                                File.SetAttributes(d.Name + "\" + "Autorun.inf", FileAttributes.Normal)
                                                File.Delete(d.Name + "\" + "Autorun.inf")
                                            End If
                                            delete = delete + "Deleted : " + d.Name + "Autorun.inf" + Environment.NewLine
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                            Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + "Autorun.inf" + Environment.NewLine
                                            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)
                                            Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + "Autorun.inf")
                                            ' The same placeholder directory is created after a
                                            ' confirmed delete.
                                            System.IO.Directory.CreateDirectory(d.Name + "Autorun.inf")
                                            File.SetAttributes(d.Name + "Autorun.inf", FileAttributes.Hidden)
                                        Catch
                                            ' Failure in the confirmed path is appended to the
                                            ' summary text.
                                            delete = delete + "Can't delete " + d.Name + "Autorun.inf"
                                            NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                            NotifyIcon1.BalloonTipText = delete
                                            NotifyIcon1.ShowBalloonTip(1)
                                        End Try
                                    Else
                                    End If
                                End If
                            End If
                        End If
                    Catch
                        ' Reached mainly when the autokill value cannot be read. The user is then
                        ' asked about Autorun.inf instead.
                        If File.Exists(d.Name + "\" + "Autorun.inf") Then
                            Dim rResult As String
                            rResult = MsgBox("Do you want to delete " + d.Name + "Autorun.inf ?", MsgBoxStyle.YesNo)
                            If rResult = vbYes Then
                                Try
                                    If File.Exists(d.Name + "\" + "Autorun.inf") Then
                                        File.SetAttributes(d.Name + "\" + "Autorun.inf", FileAttributes.Normal)
                                        File.Delete(d.Name + "\" + "Autorun.inf")
                                    End If
                                    delete = delete + "Deleted : " + d.Name + "Autorun.inf" + Environment.NewLine
                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                    NotifyIcon1.BalloonTipText = delete
                                    NotifyIcon1.ShowBalloonTip(1)
                                    Dim datdel As String = "Deleted : " + dtime + " - " + d.Name + "Autorun.inf" + Environment.NewLine
                                    My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath.ToString + "\Report\" + Date.Today.Day.ToString + "-" + Date.Today.Month.ToString + "-" + Date.Today.Year.ToString, datdel, True)
                                    Protection1.ListBox1.Items.Add("Deleted : " + dtime + " - " + d.Name + "Autorun.inf")
                                    ' The placeholder directory is created in this fallback path
                                    ' too.
                                    System.IO.Directory.CreateDirectory(d.Name + "Autorun.inf")
                                    File.SetAttributes(d.Name + "Autorun.inf", FileAttributes.Hidden)
                                Catch
                                    ' Appends the failure so it also appears in the final summary.
                                    delete = delete + "Can't delete " + d.Name + "Autorun.inf"
                                    NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
                                    NotifyIcon1.BalloonTipText = delete
                                    NotifyIcon1.ShowBalloonTip(1)
                                End Try
                            End If
                        End If
                    End Try

                End If
            Next d
        Catch
            ' Any exception escaping the per-drive handlers ends the whole scan here. The
            ' completion balloon is not shown, and `delete` is not cleared, so its text carries
            ' over to the next click.
            Return
        End Try

        NotifyIcon1.BalloonTipTitle = "telnoTo Autorun Killer"
        ' Reached only when every drive was processed. Shows the cumulative list of deletions and
        ' failures from this scan.
        NotifyIcon1.BalloonTipText = "Scan Completed!" + Environment.NewLine + delete
        NotifyIcon1.ShowBalloonTip(1)
        ' Reset so that the next scan's balloons start from an empty list.
        delete = ""
    End Sub


End Class
