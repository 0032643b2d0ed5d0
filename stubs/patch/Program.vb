' Stand-in for the vendor's installer patch.exe: it leaves a line beside itself, in patch.log,
' saying it ran, and exits.
Module Program

    Sub Main()
        IO.File.AppendAllText(IO.Path.ChangeExtension(Reflection.Assembly.GetEntryAssembly().Location, ".log"), "patch.exe ran " & DateTime.Now & Environment.NewLine)
    End Sub
End Module
