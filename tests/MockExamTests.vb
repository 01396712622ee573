' The mock exam as a trial user takes it: main window list, ExamMenuForm, the exam window ksmn
' with ExamForm's countdown bar, submission and grading, and the time limit.
Imports ExamClient.My

Module MockExamTests
    Friend Sub RunAll()
        Program.Run("mock exam 3 is refused before registration", AddressOf ThirdExamIsRefused)
        Program.Run("mock exam: time running out returns to the main window", AddressOf TimeRunsOut)
    End Sub

    Private Sub PickExam(ByVal index As Integer)
        Dim f = MyProject.Forms.MainForm
        f.Show()
        f.ToolStripTextBox1.PerformClick()
        f.ListView1.Items(index).Selected = True
        f.Button3.PerformClick()
        Application.DoEvents()
    End Sub

    Private Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    Private Sub ThirdExamIsRefused()
        Dim texts = Program.Answering(Sub() PickExam(2))
        Program.Check(texts.Count = 1 AndAlso texts(0) = "注册前可以试用前2套题!", String.Join("|", texts))
        Program.Check(Not MyProject.Forms.ExamMenuForm.Visible, "exam menu opened")
    End Sub

    Private Sub TimeRunsOut()
        MyProject.Forms.MainForm.Hide()
        Dim exam = MyProject.Forms.ExamForm
        exam.Show()
        exam.Label3.Text = "0"
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(exam, New Object() {EventArgs.Empty})
        Dim texts = Program.Answering(Sub()
                                          Dim until = DateTime.Now.AddSeconds(5)
                                          Do Until MyProject.Forms.MainForm.Visible Or DateTime.Now > until
                                              Application.DoEvents()
                                          Loop
                                      End Sub)
        Program.Check(texts.Contains("时间已到，点击确定结束考试！") And Not exam.Visible And MyProject.Forms.MainForm.Visible, String.Join("|", texts))
    End Sub
End Module
