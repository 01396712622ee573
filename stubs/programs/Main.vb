' The outside programs that the forms start with Shell and Process.Start: one console program, copied by
' ..\Programs.targets under the name of each one, does the work of the one it was started as.
Module Programs
    ''' <summary>This copy's folder: StartupPath, or its dat, Vfp98, WebEx or Viewer folder.</summary>
    Friend Here As String

    Function Main(ByVal args As String()) As Integer
        Dim self = Local(Environment.GetCommandLineArgs()(0))
        Here = Path.GetDirectoryName(Path.GetFullPath(self))
        ' Started by a Windows path, Mono looks for SharpCompress in the folder above; it lies here.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, Function(sender, e) Reflection.Assembly.LoadFrom(Path.Combine(Here, New Reflection.AssemblyName(e.Name).Name & ".dll"))
        Select Case UCase(Path.GetFileNameWithoutExtension(self))
            Case "RAR" : Return Rar.Run(args)
            Case "VFP6" : Return Vfp6.Run()
            Case "YD_VFPPF" : Return Grader.Run()
            Case "ATAUTHOR" : Return Player.Run(args)
            Case Else : Return Viewer.Run(args)
        End Select
    End Function

    ''' <summary>
    ''' The path as the forms reach it under Mono 6.8 with MONO_IOMAP=all: backslashes are folder
    ''' separators, and a drive path (C:\VFPLX\SZ001) is the folders C:/VFPLX/SZ001 under the working
    ''' folder, which Mono opens, deletes and lists (Dir, Kill, SetAttr, ReadAllText) for the forms.
    ''' </summary>
    Friend Function Local(ByVal name As String) As String
        name = name.Trim().Trim(""""c)
        If name Like "[a-z]:\*" Then name = UCase(Left(name, 1)) & Mid(name, 2)
        Return name.Replace("\", "/")
    End Function

    ''' <summary>
    ''' Makes the folders of a drive path and returns where its file goes. File.Exists,
    ''' Directory.Exists and GetAttr on the other hand look the whole path up as one name in the
    ''' working folder ("C:\VFPLX\SZ001"), so each folder and the file also get a link of that name.
    ''' </summary>
    Friend Function Place(ByVal name As String) As String
        Dim parts = Local(name).Split("/"c)
        For i = 1 To parts.Length - 1
            Dim real = String.Join("/", parts, 0, i + 1)
            If i < parts.Length - 1 Then Directory.CreateDirectory(real)
            Mono.Unix.Native.Syscall.unlink(String.Join("\", parts, 0, i + 1))
            Mono.Unix.Native.Syscall.symlink(real, String.Join("\", parts, 0, i + 1))
        Next
        Return String.Join("/", parts)
    End Function
End Module
