' Stand-in for My.Computer.Network: Mono's DownloadFile with showUI True throws inside its
' progress dialog, so this one hands the download on to the VB runtime's own Network without it.
Namespace My

    Partial Friend Class MyComputer

        Public Shadows ReadOnly Property Network() As Network
            Get
                Return New Network
            End Get
        End Property
    End Class

    Friend Class Network

        Public Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer, ByVal overwrite As Boolean)
            Dim net As New Microsoft.VisualBasic.Devices.Network
            net.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite)
        End Sub
    End Class
End Namespace
