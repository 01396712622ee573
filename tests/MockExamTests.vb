' The mock exam as a trial user takes it: main window list, ExamMenuForm, the exam window ksmn
' with ExamForm's countdown bar, submission and grading, and the time limit.
Imports ExamClient.My

Module MockExamTests
    ''' <summary>
    ''' SecondStartRedraws needs the folder that the graded exam in FirstExamIsGraded leaves, so
    ''' these jobs must run in this order. Run catches each failure, so one failing job does not
    ''' stop the ones after it.
    ''' </summary>
    Friend Sub RunAll()
        Program.Run("mock exam 3 is refused before registration", AddressOf ThirdExamIsRefused)
        Program.Run("mock exam 1: start, answer, submit, score and worked answers shown", AddressOf FirstExamIsGraded)
        Program.Run("mock exam 1 again: resume panel, redraw extracts the folder afresh, the bar shows the window", AddressOf SecondStartRedraws)
        Program.Run("mock exam: time running out returns to the main window", AddressOf TimeRunsOut)
    End Sub

    ''' <summary>
    ''' Opens the mock exam at list position index (0 is exam 1, 2 is exam 3) as a user would, then
    ''' pumps messages once so the form can handle what the clicks posted.
    ''' </summary>
    Private Sub PickExam(ByVal index As Integer)
        Dim f = MyProject.Forms.MainForm
        f.Show()
        Click(f.ToolStripTextBox1.TextBox)
        f.ListView1.Items(index).Selected = True
        f.Button3.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Uses reflection to call the protected Control.OnClick, for labels and text boxes that have
    ''' no PerformClick. Any exception the handler throws comes back wrapped in a
    ''' TargetInvocationException.
    ''' </summary>
    Private Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    Private Sub ThirdExamIsRefused()
        Dim texts = Program.Answering(Sub() PickExam(2))
        Program.Check(texts.Count = 1 AndAlso texts(0) = "注册前可以试用前2套题!", String.Join("|", texts))
        Program.Check(Not MyProject.Forms.ExamMenuForm.Visible, "exam menu opened")
    End Sub

    Private Sub FirstExamIsGraded()
        PickExam(0)
        Dim menu = MyProject.Forms.ExamMenuForm
        ' Label5 holds the exam number. ksmn appends its last four characters, 0001, to
        ' C:\WEXAM\2766, giving the C:\WEXAM\27660001 that SecondStartRedraws looks for.
        Program.Check(menu.Visible And menu.Label5.Text = "276688880001", menu.Label5.Text)
        menu.Button1.PerformClick()
        Dim exam = MyProject.Forms.ExamForm
        ' The bar counts down from 129:59; it does not end the exam on its first tick.
        Dim ended = Program.Answering(Sub()
                                          Dim tick = DateTime.Now.AddSeconds(2.5)
                                          Do Until DateTime.Now > tick
                                              Application.DoEvents()
                                          Loop
                                      End Sub)
        ' No message box may have opened, such as a time-up notice, and the seconds must have
        ' moved off 59 while the minutes stay at 129.
        Program.Check(ended.Count = 0 And exam.Label3.Text = "129" And Val(exam.Label5.Text) < 59, String.Join("|", ended) & " " & exam.Label3.Text & ":" & exam.Label5.Text)
        Dim window = MyProject.Forms.ksmn
        Program.Check(exam.Visible And window.Visible, "exam bar and window not shown")
        ' Starting Mid at position 6 drops the five-character prefix 考生文件夹 and leaves the path, as
        ' ksmn's own link handler does.
        Dim folder = Mid(window.LinkLabel1.Text, 6)
        ' Waits up to ten seconds, pumping messages, for the folder to exist instead of expecting
        ' it at once.
        Dim until = DateTime.Now.AddSeconds(10)
        Do Until IO.Directory.Exists(folder) Or DateTime.Now > until
            Application.DoEvents()
        Loop
        Program.Check(IO.Directory.Exists(folder), folder & " not extracted")
        Dim questions = window.DataGridView2
        Dim drawn = questions.RowCount
        Program.Check(drawn > 0, "no questions drawn")
        ' Column 2 is 考生答案, so this fires ksmn's CellValueChanged, which writes A to ls for the
        ' first question. That stored answer is the one the results count as done.
        questions.Rows(0).Cells(2).Value = "A"
        ' With a lesson file to delete, a grader that cannot be started fails the submission
        ' once, without asking again.
        IO.Directory.CreateDirectory(Windows.Forms.Application.StartupPath & "\SJJJ")
        IO.File.WriteAllText(Windows.Forms.Application.StartupPath & "\SJJJ\1.wrf", "")
        Dim grader = Windows.Forms.Application.StartupPath & "\dat\YD_VFPPF.EXE"
        ' Renaming the grader makes starting it fail. The Try inside the action catches that
        ' failure, so the move back always runs before the checks.
        IO.File.Move(grader, grader & ".off")
        Dim failed As Exception = Nothing
        Dim asked = Program.Answering(Sub()
                                          Try
                                              Click(exam.Label4)
                                          Catch ex As Exception
                                              failed = ex
                                          End Try
                                      End Sub, DialogResult.Yes)
        IO.File.Move(grader & ".off", grader)
        Program.Check(failed IsNot Nothing And asked.Count = 2, String.Join("|", asked))
        ' With the grader back in place, this second submission must complete, and Yes answers
        ' each confirmation.
        Program.Answering(Sub() Click(exam.Label4), DialogResult.Yes)
        ' ExamForm closes ksmn before laying out the results, so the default instance is fetched
        ' again rather than keeping the disposed one.
        window = MyProject.Forms.ksmn
        Program.Check(window.Panel5.Visible, "results not shown")
        ' drawn was counted before answering, so 共: must name that many questions and 做了: only the
        ' one answer stored above.
        Program.Check(window.Label60.Text.StartsWith("共:" & drawn & "题") And window.Label60.Text.Contains("做了:1道题"), window.Label60.Text)
        ' The grader's 60 hands-on points (the folder holds its files) count towards the total.
        Program.Check(window.Label50.Text.StartsWith("总成绩：") And Val(Mid(window.Label50.Text, 5)) >= 60, window.Label50.Text)
        Program.Check(window.RichTextBox9.Text <> "", "no worked answer")
        Program.Check(Not exam.Timer1.Enabled, "countdown still running behind the results")
        ' Closing the results ends the exam and brings back the main window.
        Program.Check(Not MyProject.Forms.MainForm.Visible, "main window shown during the exam")
        ' Because Panel5 is visible, ksmn's FormClosed goes on to close the menu and the bar
        ' instead of returning at once.
        window.Close()
        Application.DoEvents()
        Program.Check(MyProject.Forms.MainForm.Visible And Not menu.Visible And Not exam.Visible, "main window not shown after the results")
    End Sub

    ' The graded exam left its folder: the menu offers to resume or redraw, and the bar's Label1
    ' hides and shows the exam window.
    Private Sub SecondStartRedraws()
        PickExam(0)
        Dim menu = MyProject.Forms.ExamMenuForm
        menu.Button1.PerformClick()
        Program.Check(menu.GroupBox1.Visible, "resume panel not shown")
        ' After this link the folder must be extracted again, without the pfxx.txt that grading
        ' wrote into it.
        ServerTests.ClickLink(menu.LinkLabel1)
        Dim exam = MyProject.Forms.ExamForm
        Program.Check(exam.Visible, "exam bar not shown again")
        Dim until = DateTime.Now.AddSeconds(10)
        ' Dir gives an empty string when no file matches, so the loop waits for 客户.txt from the
        ' fresh extraction.
        Do Until Dir("C:\WEXAM\27660001\客户.txt") <> "" Or DateTime.Now > until
            Application.DoEvents()
        Loop
        Program.Check(Dir("C:\WEXAM\27660001\客户.txt") <> "" And Dir("C:\WEXAM\27660001\pfxx.txt") = "", "folder not extracted afresh")
        ' Toggled twice, the window ends up shown, with Label1 offering to hide it.
        Click(exam.Label1)
        Click(exam.Label1)
        Dim window = MyProject.Forms.ksmn
        Program.Check(window.Visible And window.DataGridView2.RowCount > 0 And exam.Label1.Text = "隐藏窗口", "exam window not shown")
        window.Close()
    End Sub

    Private Sub TimeRunsOut()
        MyProject.Forms.MainForm.Hide()
        ' Closing the bar left by the earlier jobs makes My.Forms create a fresh ExamForm at the
        ' next access.
        MyProject.Forms.ExamForm.Close()
        Dim exam = MyProject.Forms.ExamForm
        exam.Show()
        ' The last tick of minute 1: the bar turns to 0 minutes, and the next tick ends the exam.
        exam.Label3.Text = "1"
        ' secondTicks is private, so it is set by reflection. Together with Label3 at 1, the exam
        ' ends within two ticks instead of after 129 minutes.
        GetType(ExamForm).GetField("secondTicks", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(exam, 60)
        Dim texts = Program.Answering(Sub()
                                          Dim until = DateTime.Now.AddSeconds(5)
                                          ' Waits up to five seconds while Answering closes the
                                          ' time-up box with OK, until the main window is shown
                                          ' again.
                                          Do Until MyProject.Forms.MainForm.Visible Or DateTime.Now > until
                                              Application.DoEvents()
                                          Loop
                                      End Sub)
        Program.Check(texts.Contains("时间已到，点击确定结束考试！") And Not exam.Visible And MyProject.Forms.MainForm.Visible, String.Join("|", texts))
    End Sub
End Module
