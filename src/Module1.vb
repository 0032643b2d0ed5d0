Imports System.IO

Module Module1

    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Long)

    ''' <summary>
    ''' This is a late-bound COM object. Drv takes its drive collection when the module is first
    ''' used.
    ''' </summary>
    Public FSO = CreateObject("Scripting.FileSystemObject")
    Public Drv = FSO.drives
    Public run As Boolean = True
    Public _String1 As String
    Public myReader1 As System.IO.StreamReader
    Public a1 As String
End Module
