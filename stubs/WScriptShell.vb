' Stand-in for the Windows Script Host object "WScript.Shell" (there is no COM under Mono):
' RegRead and RegWrite on a full value path such as HKEY_LOCAL_MACHINE\Software\ralriBex\realtime,
' kept in Mono's registry. RegRead of a value that is not there throws, as the real one does.
<Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WScriptShell

    Public Function RegRead(ByVal name As String) As Object
        Dim value As Object = Microsoft.Win32.Registry.GetValue(name.Substring(0, name.LastIndexOf("\")), name.Substring(name.LastIndexOf("\") + 1), Nothing)
        If value Is Nothing Then Throw New IO.IOException("Unable to open registry key """ & name & """ for reading.")
        Return value
    End Function

    Public Sub RegWrite(ByVal name As String, ByVal value As Object)
        Microsoft.Win32.Registry.SetValue(name.Substring(0, name.LastIndexOf("\")), name.Substring(name.LastIndexOf("\") + 1), value)
    End Sub
End Class
