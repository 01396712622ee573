' Jobs that start the outside programs (the stand-ins from stubs/programs): a lesson, a hands-on chapter
' with its grading, and the working folders deleted on closing.
Imports ExamClient.My

Module OutsideProgramTests
    Friend Sub RunAll()
        Program.Run("lesson 1: archive extracted for the player, closing the main window deletes it", AddressOf LessonOpens)
        Program.Run("help file and web links open in the viewer without a message", AddressOf HelpAndLinks)
        Program.Run("hands-on chapter 3: first question in its practice folder, opened in VFP, graded, folder deleted on close", AddressOf HandsOnGraded)
    End Sub

    Private Sub LessonOpens()
        Dim f = Program.MainWindow()
        f.ToolStripButton4.PerformClick()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0)
        f.Button3.PerformClick()
        ' The file is checked without waiting, so the archive must be extracted before Button3's
        ' click returns.
        Program.Check(IO.File.Exists("C:\VFPKT\KT.WRF"), "lesson file not extracted")
        ' The player has read the lesson file once its process has ended.
        Dim until = DateTime.Now.AddSeconds(10)
        ' Polls /proc for any process whose command line contains atauthor, sleeping without
        ' pumping messages, for up to ten seconds. Closing the window earlier would delete
        ' C:\VFPKT while the player may still be reading the lesson file.
        Do While IO.Directory.GetDirectories("/proc").Any(Function(d) IO.File.Exists(d & "/cmdline") AndAlso IO.File.ReadAllText(d & "/cmdline").Contains("atauthor")) And DateTime.Now < until
            Threading.Thread.Sleep(100)
        Loop
        f.Close()
        Program.Check(Not IO.Directory.Exists("C:\VFPKT"), "C:\VFPKT left after closing")
    End Sub

    Private Sub HandsOnGraded()
        Dim f = Program.MainWindow()
        f.ToolStripButton3.PerformClick()
        f.ListView1.Items(0).Selected = True
        f.Button3.PerformClick()
        Dim practice = MyProject.Forms.ChapterPracticeForm2
        Program.Check(practice.Visible And practice.LinkLabel1.Text = "练习文件夹C:\VFPLX\SZ001", practice.LinkLabel1.Text)
        Dim until = DateTime.Now.AddSeconds(10)
        Do Until IO.Directory.Exists("C:\VFPLX\SZ001") Or DateTime.Now > until
            Application.DoEvents()
        Loop
        ServerTests.ClickLink(practice.LinkLabel1)
        practice.上机ToolStripMenuItem.PerformClick()
        Dim said = Program.Answering(Sub() practice.Button6.PerformClick())
        Program.Check(said.Count = 1 AndAlso said(0).Contains("学生.txt") And said(0).Contains("得分：100 分"), String.Join(" | ", said))
        practice.Close()
        ' Closing the practice window must remove the whole of C:\VFPLX, not just SZ001, and leave
        ' the main window shown.
        Program.Check(Not IO.Directory.Exists("C:\VFPLX") And f.Visible, "C:\VFPLX left after closing")
    End Sub
    Private Sub HelpAndLinks()
        Dim f = Program.MainWindow()
        Dim said = Program.Answering(Sub()
                                         f.ToolStripButton5.PerformClick()
                                         f.Button1.PerformClick()
                                         ServerTests.ClickLink(f.LinkLabel2)
                                         ServerTests.ClickLink(f.LinkLabel4)
                                     End Sub)
        ' No box may open for any of the four clicks, so the help file and every link open without
        ' a message.
        Program.Check(said.Count = 0, String.Join(" | ", said))
    End Sub
End Module
