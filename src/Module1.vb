''' <summary>
''' Shares state across the program: a thread-sleep wrapper, a scripting FileSystemObject with its
''' drives, and a run flag.
''' </summary>
Module Module1

    Public Sub Sleep(ByVal dwMilliseconds As Long)
        Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    Public FSO = CreateObject("Scripting.FileSystemObject")
    Public Drv = FSO.drives
    Public run As Boolean = True
    Public autorunLine As String
    Public myReader1 As System.IO.StreamReader
    Public a1 As String
End Module
