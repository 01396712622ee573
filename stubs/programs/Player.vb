' Stands in for the WebEx recording player WebEx\atauthor.exe, as MainForm starts it with the lesson file
' that Rar.exe has just extracted (C:\VFPKT\KT.WRF): it opens the file, names it and ends.
Module Player
    Function Run(ByVal args As String()) As Integer
        If args.Length = 0 OrElse Not File.Exists(Local(args(0))) Then Console.Error.WriteLine("atauthor: no lesson file " & String.Join(" ", args)) : Return 1
        Console.WriteLine("atauthor: playing " & args(0) & " (" & File.ReadAllBytes(Local(args(0))).Length & " bytes)")
        Return 0
    End Function
End Module
