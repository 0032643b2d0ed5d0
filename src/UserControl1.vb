''' <summary>
''' A Windows Forms control that reads a two-line update file from My.Settings.ReadServer, stores
''' its contents in the registry under HKEY_LOCAL_MACHINE\Software\ralriBex through WScript.Shell,
''' and shows them in three labels. Button1 refreshes: it checks the server, writes the registry
''' values, then reads them back into Label2 to Label4. Button2 and Button3 read those registry
''' values rather than fields, so Button1 must have stored them first; otherwise they ask the user
''' to refresh. Each call to newversion or download downloads the update file again.
''' </summary>
Public Class UserControl1

    ''' <summary>
    ''' The update file on the read server (My.Settings.ReadServer): first line the newest version,
    ''' second line the address of the new patch.exe.
    ''' </summary>
    Private Function UpdateFile() As String()
        Using client As New Net.WebClient
            ' Splitting on CR and LF with RemoveEmptyEntries lets Windows or Unix line endings and
            ' blank lines give the same array; for example "2.6", a blank line, then the address
            ' gives {"2.6", address}. A file with fewer than two non-empty lines makes download
            ' throw.
            Return client.DownloadString(My.Settings.ReadServer).Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>
    ''' The server counts as reachable only if the whole update file downloads; the content is
    ''' discarded, and any exception gives False.
    ''' </summary>
    Private Function IsConnectionAvailable() As Boolean
        Try
            UpdateFile()
            Return True
        Catch
            Return False
        End Try
    End Function

    Private Function newversion() As String
        Return UpdateFile()(0)
    End Function

    Private Function download() As String
        Return UpdateFile()(1)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim WSHShell As Object
        WSHShell = CreateObject("WScript.Shell")
        Try
            If IsConnectionAvailable() Then
                ' newversion and download each fetch the file again, so these values come from
                ' separate downloads. Any failure here, such as lacking rights to write under
                ' HKEY_LOCAL_MACHINE, is swallowed, and the labels then show whatever was stored
                ' before.
                WSHShell.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion", newversion)
                WSHShell.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\readserver", My.Settings.ReadServer)
                WSHShell.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\download", download)
                ' Records the path of the running executable alongside the update information.
                WSHShell.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\location", Application.ExecutablePath)
            End If
        Catch
        End Try
        Dim regValue As Object
        Try
            regValue = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion")
            ' An empty value shows Unknown; a missing value makes RegRead throw, and the Catch
            ' shows Unknown as well.
            If regValue = "" Then
                Me.Label2.Text = "New version : Unknown"
            Else
                Me.Label2.Text = "New version : " & regValue
            End If
        Catch
            Me.Label2.Text = "New version : Unknown"
        End Try

        Try
            regValue = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\readserver")
            If regValue = "" Then
                Me.Label3.Text = "Read url for download : Unknown"
            Else
                Me.Label3.Text = "Read url for download : " & regValue
            End If
        Catch
            Me.Label3.Text = "Read url for download : Unknown"
        End Try

        Try
            regValue = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\download")
            If regValue = "" Then
                Me.Label4.Text = "Url for download : Unknown"
            Else
                Me.Label4.Text = "Url for download : " & regValue
            End If
        Catch
            Me.Label4.Text = "Url for download : Unknown"
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim WSHShell As Object
        WSHShell = CreateObject("WScript.Shell")
        Try
            Dim regValue
            regValue = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion")
            ' Requires a version stored by a refresh.
            If regValue = "" Then
                MsgBox("Plase click refresh then click update", MsgBoxStyle.Information, "Error Update")
                Exit Sub
            End If
            Try
                ' Val parses the leading number, so "2.6" downloads, "2.5" reports the latest
                ' version, and anything below 2.5, including text that Val turns into 0, ends with
                ' no message.
                If Val(regValue) > 2.5 Then
                    If IO.File.Exists(My.Application.Info.DirectoryPath.ToString & "\patch.exe") Then
                        ' The attributes are reset first because File.Delete fails on a read-only
                        ' file.
                        IO.File.SetAttributes(My.Application.Info.DirectoryPath.ToString & "\patch.exe", IO.FileAttributes.Normal)
                        IO.File.Delete(My.Application.Info.DirectoryPath.ToString & "\patch.exe")
                    End If
                    Try
                        ' The address comes from a fresh server fetch, not the registry. The call
                        ' shows progress UI, waits up to Integer.MaxValue milliseconds and does
                        ' not overwrite, which is why any existing patch.exe is deleted first.
                        My.Computer.Network.DownloadFile(download, My.Application.Info.DirectoryPath.ToString & "\patch.exe", "", "", True, Integer.MaxValue, False)
                    Catch
                        ' download fetches the file again; if that throws inside this Catch, the
                        ' exception reaches the enclosing Catch and its message is shown instead.
                        MsgBox("Can't download update file form " + download(), MsgBoxStyle.Exclamation)
                        Exit Sub
                    End Try
                    Call Sleep(500)
                    Try
                        Process.Start(My.Application.Info.DirectoryPath.ToString & "\patch.exe")
                    Catch ex As Exception
                        MsgBox("Error can't open patch.exe for update ralriBex", MsgBoxStyle.Exclamation)
                    End Try
                Else
                    If Val(regValue) = 2.5 Then
                        MsgBox("Your version is Latest", MsgBoxStyle.Information, "Update")
                        Exit Sub
                    End If
                End If
            Catch
                MsgBox("Can't open " + My.Application.Info.DirectoryPath.ToString + "\spkauup.exe", MsgBoxStyle.Information, "Error Update")
            End Try
        Catch
            MsgBox("Please click refresh then click update", MsgBoxStyle.Information, "Error Update")
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim WSHShell As Object
        WSHShell = CreateObject("WScript.Shell")
        Try
            Dim regValue
            regValue = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion")
            If regValue = "" Then
                MsgBox("Plase click refresh then click update", MsgBoxStyle.Information, "Error Update")
                Exit Sub
            End If
            Try
                Try
                    ' Unlike Button2, this uses the stored registry address and passes it to
                    ' Process.Start, which hands a web address to the system's default handler.
                    regValue = WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\download")
                    If regValue = "" Then
                        MsgBox("Plase click refresh then click Download Update File", MsgBoxStyle.Information, "Error Update")
                        Exit Sub
                    End If
                    Process.Start(regValue)
                Catch
                    MsgBox("Plase click refresh then click Download Update File", MsgBoxStyle.Information, "Error Update")
                End Try
            Catch
                MsgBox("Can't download update file.", MsgBoxStyle.Exclamation)
            End Try
        Catch
            MsgBox("Plase click refresh then click Download Update File", MsgBoxStyle.Information, "Error Update")
        End Try
    End Sub
End Class
