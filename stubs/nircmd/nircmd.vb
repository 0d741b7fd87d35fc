' Stand-in for the Windows host: nircmd.exe, and rundll32.exe when copied under that name.
' It prints one line with its own name and the arguments it was given, and does nothing else.
Module nircmd

    Sub Main(ByVal args As String())
        Dim nom As String = IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
        Console.WriteLine(nom & " " & String.Join(" ", args))
    End Sub

End Module
