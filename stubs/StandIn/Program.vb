' Stand-in for a program that can't be had here: it prints its own file name and arguments and exits 0.
Module Program
    Sub Main(ByVal args As String())
        Console.WriteLine(IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location) & " " & String.Join(" ", args))
    End Sub
End Module
