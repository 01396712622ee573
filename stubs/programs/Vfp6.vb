' Stands in for Visual FoxPro 6 (Vfp98\VFP6.EXE), as ChapterPracticeForm2's 上机 menu starts it after
' writing Vfp98\config.fpw: it reads the "Default=<folder>" line there, opens that practice folder as
' its default folder (lists its files) and ends, as there is no VFP here to work in.
Module Vfp6
    Function Run() As Integer
        For Each line In File.ReadAllLines(Path.Combine(Here, "config.fpw"))
            If Not line.StartsWith("Default=", StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim folder = Local(line.Substring(8))
            If Not Directory.Exists(folder) Then Console.Error.WriteLine("VFP6: no folder " & line.Substring(8)) : Return 1
            Console.WriteLine("VFP6 default folder " & line.Substring(8) & ": " & String.Join(", ", Directory.GetFiles(folder).Select(AddressOf Path.GetFileName)))
        Next
        Return 0
    End Function
End Module
