' Stands in for WinRAR's console Rar.exe next to the program, as MainForm and ExamMenuForm start it:
'   Rar.exe x <archive> -p<password> -r -o+ -ibck -y c:\
' It extracts every file of the archive with its stored path under the target, overwriting, and hands
' the archive and password on to SharpCompress, which opens an archive by its content.
Imports SharpCompress.Archives
Imports SharpCompress.Readers

Module Rar
    Function Run(ByVal args As String()) As Integer
        If args.Length < 3 OrElse args(0) <> "x" Then Console.Error.WriteLine("usage: Rar x <archive> -p<password> ... <target>\") : Return 7
        Dim password As String = Nothing
        For Each arg In args
            If arg.StartsWith("-p") Then password = arg.Substring(2)
        Next
        Dim target = args(args.Length - 1).TrimEnd("\"c) & "\"
        Using file = IO.File.OpenRead(Local(args(1))), archive = ArchiveFactory.Open(file, New ReaderOptions With {.Password = password})
            For Each entry In archive.Entries
                If entry.IsDirectory Then Continue For
                Using input = entry.OpenEntryStream(), output = IO.File.Create(Place(target & entry.Key.Replace("/", "\")))
                    input.CopyTo(output)
                End Using
            Next
        End Using
        Return 0
    End Function
End Module
