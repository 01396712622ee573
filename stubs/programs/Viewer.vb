' Stands in for the Windows shell's Explorer ("Explorer <folder>", "Explorer.exe <url>") and for
' iexplore.exe <url>, which the forms start with Shell by bare name. Mono looks such a name up on PATH
' only (not in the program's folder, nor with .exe added), so these copies sit in the program's Viewer
' folder, to be put on PATH. It names what it was asked to show and ends.
Module Viewer
    Function Run(ByVal args As String()) As Integer
        Console.WriteLine(Path.GetFileName(Environment.GetCommandLineArgs()(0)) & ": showing " & String.Join(" ", args))
        Return 0
    End Function
End Module
