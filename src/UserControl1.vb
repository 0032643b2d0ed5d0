Public Class UserControl1

    ''' <summary>
    ''' The update file on the read server (My.Settings.ReadServer): first line the newest version,
    ''' second line the address of the new patch.exe.
    ''' </summary>
    Private Function UpdateFile() As String()
        Using client As New Net.WebClient
            Return client.DownloadString(My.Settings.ReadServer).Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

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
        Dim watx As Object
        watx = CreateObject("WScript.Shell")
        Try
            If IsConnectionAvailable() Then
                watx.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion", newversion)
                watx.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\readserver", My.Settings.ReadServer)
                watx.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\download", download)
                watx.regwrite("HKEY_LOCAL_MACHINE\Software\ralriBex\location", Application.ExecutablePath.ToString)
            End If
        Catch
        End Try
        Dim wat As Object
        wat = CreateObject("WScript.Shell")
        Dim newversi As Object
        Try
            newversi = wat.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion")
            If newversi = "" Then
                Me.Label2.Text = "New version : Unknown"
            Else
                Me.Label2.Text = "New version : " & newversi
            End If
        Catch
            Me.Label2.Text = "New version : Unknown"
        End Try

        Try
            newversi = wat.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\readserver")
            If newversi = "" Then
                Me.Label3.Text = "Read url for download : Unknown"
            Else
                Me.Label3.Text = "Read url for download : " & newversi
            End If
        Catch
            Me.Label3.Text = "Read url for download : Unknown"
        End Try

        Try
            newversi = wat.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\download")
            If newversi = "" Then
                Me.Label4.Text = "Url for download : Unknown"
            Else
                Me.Label4.Text = "Url for download : " & newversi
            End If
        Catch
            Me.Label4.Text = "Url for download : Unknown"
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim wat As Object
        wat = CreateObject("WScript.Shell")
        Try
            Dim newversin
            newversin = wat.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion")
            If newversin = "" Then
                MsgBox("Plase click refresh then click update", MsgBoxStyle.Information, "Error Update")
                Exit Sub
            End If
            Try
                If Val(newversin) > 2.5 Then
                    If IO.File.Exists(My.Application.Info.DirectoryPath.ToString & "\patch.exe") Then
                        IO.File.SetAttributes(My.Application.Info.DirectoryPath.ToString & "\patch.exe", IO.FileAttributes.Normal)
                        IO.File.Delete(My.Application.Info.DirectoryPath.ToString & "\patch.exe")
                    End If
                    Try
                        My.Computer.Network.DownloadFile(download, My.Application.Info.DirectoryPath.ToString & "\patch.exe", "", "", True, Integer.MaxValue, False)
                    Catch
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
                    If Val(newversin) = 2.5 Then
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
        Dim wat As Object
        wat = CreateObject("WScript.Shell")
        Try
            Dim newversin
            newversin = wat.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\newversion")
            If newversin = "" Then
                MsgBox("Plase click refresh then click update", MsgBoxStyle.Information, "Error Update")
                Exit Sub
            End If
            Try
                Try
                    newversin = wat.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\updateinfo\download")
                    If newversin = "" Then
                        MsgBox("Plase click refresh then click Download Update File", MsgBoxStyle.Information, "Error Update")
                        Exit Sub
                    End If
                    Process.Start(newversin)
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
