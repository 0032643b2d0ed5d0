' Stand-in for the Windows Script Host object "Scripting.FileSystemObject" (there is no COM under
' Mono): only Drives, the member Module1 reads, here the drives .NET lists.
<Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
Public Class FileSystemObject

    Public ReadOnly Property Drives() As IO.DriveInfo()
        Get
            Return IO.DriveInfo.GetDrives()
        End Get
    End Property
End Class
