' Runs each job through the program's own forms under Xvfb, with the data files made next to this
' runner, and prints "N passed, N failed".
Imports ExamClient.My

Module Program
    Private passed, failed As Integer

    Function Main() As Integer
        Run("main window starts a new user on trial", AddressOf NewUserIsTrial)
        Run("written exam chapter 1: answer, then the score view marks it", AddressOf WrittenChapterMarksAnswer)
        ServerTests.RunAll()
        MockExamTests.RunAll()
        OutsideProgramTests.RunAll()
        Console.WriteLine(passed & " passed, " & failed & " failed")
        ' Ends at once, before Mono's finalizers dispose the forms' controls off the UI thread.
        Mono.Unix.Native.Syscall._exit(If(failed = 0, 0, 1))
        Return 0
    End Function

    Friend Sub Run(ByVal name As String, ByVal test As Action)
        Try
            test()
            passed += 1
            Console.WriteLine("PASS " & name)
        Catch ex As Exception
            failed += 1
            Console.WriteLine("FAIL " & name & ": " & ex.ToString())
        End Try
    End Sub

    Friend Sub Check(ByVal ok As Boolean, ByVal what As String)
        If Not ok Then Throw New Exception(what)
    End Sub

    Friend Function Find(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    ' The main window shown, once its start-up check has ended.
    Friend Function MainWindow() As MainForm
        Dim f = MyProject.Forms.MainForm
        f.Show()
        Dim until = DateTime.Now.AddSeconds(10)
        Do While (f.Timer1.Enabled Or Not f.Enabled) And DateTime.Now < until
            Application.DoEvents()
        Loop
        Return f
    End Function

    ' Runs the action, answering each message box it opens with the reply; returns their texts.
    Friend Function Answering(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each box As Form In Application.OpenForms
                                   If box.GetType().Name = "MessageBoxForm" And box.Visible Then
                                       texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                       box.DialogResult = reply
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            t.Stop()
        End Try
        Return texts
    End Function

    ' The start-up tick reads dgqk; with no order there, the licence check does not pass.
    Private Sub NewUserIsTrial()
        Dim f = MyProject.Forms.MainForm
        f.Show()
        Dim until = DateTime.Now.AddSeconds(5)
        Do While f.Timer1.Enabled Or f.Label35.Text = "" And DateTime.Now < until
            Application.DoEvents()
        Loop
        Application.DoEvents()
        Check(f.Label35.Text <> f.Label34.Text, "licence check passed")
        Check(f.Label2.Text = "用户名称：试用用户", f.Label2.Text)
        f.Hide()
    End Sub

    ' As MainForm.StudyAndUpdate opens chapter 1 of the written exam, here with a last question of two options.
    Private Sub WrittenChapterMarksAnswer()
        Dim bst As New OleDbConnection("Data Source=" & Windows.Forms.Application.StartupPath & "\dat\BST.mdb")
        bst.Open()
        Call New OleDbCommand("Insert Into vfp_xzt (ID, 编号, 章节, 内容, 答案, 模考, 试题分析) Values (999, 999, '01', '说法正确吗A、对B、错', 'A', '', '')", bst).ExecuteNonQuery()
        Dim f = MyProject.Forms.ChapterPracticeForm
        f.Label301.Text = "vfp_xzt"
        f.Label302.Text = "01"
        Try
            f.Show()
        Finally
            Call New OleDbCommand("Delete From vfp_xzt Where ID=999", bst).ExecuteNonQuery()
            bst.Close()
        End Try
        Application.DoEvents()
        Dim radios = Find(Of RadioButton)(f.Panel2)
        Check(radios.Count >= 8, "chapter 1 shows its questions, got " & radios.Count & " options")
        Check(radios(radios.Count - 4).Text = "A）对" And radios(radios.Count - 3).Text = "B）错" And radios.Last().Text = "", "two options: " & String.Join("|", radios.Select(Function(r) r.Text)))
        radios(0).Select()
        radios(0).PerformClick()
        f.Button2.PerformClick()
        Application.DoEvents()
        Check(f.Label1.Text.Contains("您做了：1 道题"), f.Label1.Text)
        Dim mark = f.DataGridView1.Rows(0).Cells(4).Value
        Check(mark = "√" Or mark = "×", "first row marked, got '" & mark & "'")
        f.Close()
    End Sub
End Module
