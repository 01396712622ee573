' Runs the exam's always-on-top countdown bar and its submit flow. Load pins the form topmost and
' starts Timer1, which ticks once a second. Each tick lowers the minutes in Label3 and the seconds
' in Label5, warns at five minutes and returns to main when time runs out. Label1 hides or shows
' the ksmn window. Label4 asks for confirmation, then either closes back to main or runs the
' external grader YD_VFPPF.EXE. It then marks the multiple-choice answers in BST.mdb, stores and
' sums the section scores, and lays out the worked answers from dat.mdb on ksmn. minutesLeft and secondTicks
' hold the countdown state that the tick handler and the rest of the form share.
Imports System.IO
Imports System.Data.OleDb
Imports System.Management
Imports Microsoft.Win32
Imports System.Text
Imports System.Security.Cryptography
Public Class ExamForm
    ''' <summary>
    ''' Numeric copy of the minutes shown in Label3, read by the Select Case in Timer1_Tick. It is
    ''' refreshed on Activated and whenever the tick handler lowers the minutes.
    ''' </summary>
    Dim minutesLeft As Integer
    ''' <summary>
    ''' Counts ticks within the current minute, running from 1 to 60. Load sets it to 1, and it is
    ''' reset to 1 when a new minute starts at 59 seconds.
    ''' </summary>
    Dim secondTicks As Integer
    Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Private Sub ExamForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Resyncs minutesLeft with the displayed minutes each time the bar gets focus, so the tick
        ' handler's case choice follows the label.
        minutesLeft = Val(Label3.Text)
    End Sub

    Private Sub ExamForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An hWndInsertAfter of -1 is HWND_TOPMOST, so the bar stays above the exam window. Flag 1
        ' is SWP_NOSIZE, so the 300 by 300 size is ignored and the window only moves to (200, 0).
        SetWindowPos(Me.Handle, -1, 200, 0, 300, 300, 1)
        Me.Height = 22
        ' Starts the tick counter at 1. With Label5 at 60, the first 59 ticks count the seconds
        ' down from 60 to 1.
        secondTicks = 1
        Timer1.Enabled = True
        ' Starting time is 129 minutes with a seconds field of 60, so the first tick shows 129:59.
        Label3.Text = "129"
        Label5.Text = "60"
        ksmn.Show()
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' Submission is refused while a VFP6 process is running.
        If Process.GetProcessesByName("VFP6").Length > 0 Then
            MsgBox("请关闭正在打开的VFP6后操作！", MsgBoxStyle.Exclamation, "提示信息")
        Else
            ' If deleting the .wrf files fails, including when none match the pattern, control
            ' jumps to L0 and the confirmation still appears; the handler covers the delete alone.
            On Error GoTo L0
            Kill(Application.StartupPath & "\SJJJ\*.wrf")
L0:
            On Error GoTo 0
            ' No is the default button.
            Dim zhix As Integer = MsgBox("您想结束考试吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "提示信息")
            If zhix = MsgBoxResult.Yes Then
                ' Takes the last two characters of the trimmed LinkLabel1 text as a number. Values
                ' of 51 or more skip grading and go straight back to main.
                If Val(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(ksmn.LinkLabel1.Text), 2)) >= 51 Then
                    ' Closes the menu, this bar and ksmn, pumping messages between steps, then shows
                    ' main.
                    ExamMenuForm.Close()
                    Me.Close()
                    ksmn.Close()
                    System.Windows.Forms.Application.DoEvents()
                    Me.Close()
                    System.Windows.Forms.Application.DoEvents()
                    MainForm.Show()
                    System.Windows.Forms.Application.DoEvents()
                Else
                    zhix = MsgBox("您查看成绩信息吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "提示信息")
                    If zhix = MsgBoxResult.Yes Then

                        ' ksmn is disabled and this bar hidden and stopped while the external grader runs.
                        ksmn.Enabled = False
                        ksmn.Panel12.Visible = False
                        Timer1.Enabled = False
                        Me.Hide()
                        System.Windows.Forms.Application.DoEvents()
                        ' Writes LinkLabel1's text from its sixth character onward to dat\yd.txt,
                        ' overwriting any earlier content. The same substring is later used as the
                        ' folder holding pfxx.txt.
                        Dim sw As New StreamWriter(Application.StartupPath + "\dat\yd.txt", False)
                        System.Windows.Forms.Application.DoEvents()
                        sw.WriteLine(Microsoft.VisualBasic.Mid(ksmn.LinkLabel1.Text, 6))
                        System.Windows.Forms.Application.DoEvents()
                        sw.Flush()
                        sw.Close()
                        sw = Nothing
                        System.Windows.Forms.Application.DoEvents()
                        Dim p As New System.Diagnostics.ProcessStartInfo
                        p.FileName = Application.StartupPath & "\dat\YD_VFPPF.EXE"
                        ' WaitForInputIdle and then WaitForExit block this handler until the
                        ' grader finishes. Everything below therefore reads the grader's results.
                        Dim proc As System.Diagnostics.Process = Process.Start(p)
                        proc.WaitForInputIdle()
                        proc.WaitForExit()
                        ksmn.Close()
                        ' ksmn is resized, Panel5 is placed at the top left, and the form is
                        ' re-shown centred to display the results.
                        ksmn.Width = 974
                        ksmn.Height = 575
                        ksmn.Panel5.Left = 2
                        ksmn.Panel5.Top = 0
                        ksmn.Panel5.Visible = True
                        ksmn.StartPosition = FormStartPosition.CenterScreen
                        ksmn.Show()
                        Dim conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<db-password>'")
                        Using conn
                        conn.Open()
                        System.Windows.Forms.Application.DoEvents()
                        ' Columns come back in this order: 0 is 序号, 1 is 内容, 2 is 答案, 3 is 考生 (the
                        ' candidate's answer), and 4 is 情况, a blank placeholder the loop below
                        ' fills with a mark.
                        Dim da As New OleDbDataAdapter("Select 序号,内容,答案,考生答案 As 考生,' ' As 情况 From ls Order By 序号 Asc", conn)
                        Dim ds As New DataSet
                        System.Windows.Forms.Application.DoEvents()
                        da.Fill(ds, "ls")
                        ksmn.DataGridView1.DataSource = ds.Tables("ls")
                        ksmn.DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                        ksmn.DataGridView1.AutoResizeRows()
                        Dim answered = 0
                        Dim correct = 0
                        Dim xh = 0
                        ' Setting CurrentCell to Rows(0) fails if the ls table has no rows.
                        ksmn.DataGridView1.CurrentCell = ksmn.DataGridView1.Rows(0).Cells(0)
                        ' answered counts questions with a non-blank answer and correct counts those
                        ' whose trimmed answer equals the trimmed key. Null or blank answers are
                        ' left unmarked and uncounted.
                        For xh = 0 To ksmn.DataGridView1.RowCount - 1
                            ksmn.DataGridView1.CurrentCell = ksmn.DataGridView1.Rows(xh).Cells(0)
                            If ksmn.DataGridView1.Rows(xh).Cells(3).Value Is System.DBNull.Value Then
                            Else
                                If Len(Microsoft.VisualBasic.Trim(ksmn.DataGridView1.Rows(xh).Cells(3).Value)) > 0 Then
                                    answered = answered + 1
                                    ' The comparison is an exact string match after trimming, so
                                    ' the answer "ab" does not match the key "AB".
                                    If Microsoft.VisualBasic.Trim(ksmn.DataGridView1.Rows(xh).Cells(2).Value) = Microsoft.VisualBasic.Trim(ksmn.DataGridView1.Rows(xh).Cells(3).Value) Then
                                        ksmn.DataGridView1.Rows(xh).Cells(4).Value = "√"
                                        correct = correct + 1
                                    Else
                                        ksmn.DataGridView1.Rows(xh).Cells(4).Value = "×"
                                    End If
                                End If
                            End If
                        Next
                        System.Windows.Forms.Application.DoEvents()
                        conn.Close()
                        conn = Nothing
                        ' correct can never exceed answered, so this branch is the no-answers case. It
                        ' prints counts only and avoids dividing by zero.
                        If correct = 0 And answered = 0 Then
                            ksmn.Label60.Text = "共:" & ksmn.DataGridView1.RowCount & "题  做了:" & answered & " 道题 做对的:" & correct & "道题"
                        Else
                            ' For example, 40 rows with 30 answered and 24 correct gives
                            ' 正确率:80.00%, because 24 / 30 * 100 is formatted as 0.00.
                            ksmn.Label60.Text = "共:" & ksmn.DataGridView1.RowCount & "题  做了:" & answered & "道题 做对的:" & correct & "道题" & "  正确率:" & Format(correct / answered * 100, "0.00") & "%"
                        End If
                        Dim conn1 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<db-password>'")
                        Using conn1
                            conn1.Open()
                            ' The multiple-choice score stored in row ID 1 is the number of
                            ' correct answers, one point each. The statement is run through
                            ' ExecuteReader, and the reader is closed at once.
                            Dim cmd1 As OleDbCommand = New OleDbCommand("Update 考试评分结果信息 Set 考生得分=? Where ID=1 And 试题类型='选择题'", conn1)
                            cmd1.Parameters.AddWithValue("?", correct)
                            Dim dr1 As OleDbDataReader = cmd1.ExecuteReader
                            dr1.Close()
                            conn1.Close()
                            dr1 = Nothing
                        End Using

                        ksmn.RadioButton6.Checked = True
                        ' The section scores and worked answers are shown only when the grader
                        ' left pfxx.txt in the exam folder. Its text is read as GB2312.
                        If File.Exists(Microsoft.VisualBasic.Mid(ksmn.LinkLabel1.Text, 6) & "\pfxx.txt") Then
                            ksmn.RichTextBox8.Text = My.Computer.FileSystem.ReadAllText(Microsoft.VisualBasic.Mid(ksmn.LinkLabel1.Text, 6) & "\pfxx.txt", System.Text.Encoding.GetEncoding("gb2312"))
                            Dim conn2 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<db-password>'")
                            Using conn2
                                conn2.Open()
                                Dim cmd2 As OleDbCommand = New OleDbCommand("select * from 考试评分结果信息 order by ID ASC", conn2)
                                Dim dr2 As OleDbDataReader = cmd2.ExecuteReader
                                Dim rowNo As Integer = 0
                                ' Rows come back in ID order, and the first four 考生得分 values go to
                                ' Label56 to Label59 in turn. Any further rows are read but not
                                ' shown.
                                Do While (dr2.Read())
                                    rowNo = rowNo + 1
                                    If rowNo = 1 Then
                                        ksmn.Label56.Text = CStr(dr2.Item("考生得分"))
                                    ElseIf rowNo = 2 Then
                                        ksmn.Label57.Text = CStr(dr2.Item("考生得分"))
                                    ElseIf rowNo = 3 Then
                                        ksmn.Label58.Text = CStr(dr2.Item("考生得分"))
                                    ElseIf rowNo = 4 Then
                                        ksmn.Label59.Text = CStr(dr2.Item("考生得分"))
                                    End If
                                Loop
                                dr2.Close()
                                conn2.Close()
                                ' The total is the Val sum of the four labels, so an empty label
                                ' counts as 0. For example, scores of 24, 18, 30 and 20 show
                                ' 总成绩：92 分.
                                ksmn.Label50.Text = "总成绩：" & Val(ksmn.Label56.Text) + Val(ksmn.Label57.Text) + Val(ksmn.Label58.Text) + Val(ksmn.Label59.Text) & " 分"
                            End Using
                            ksmn.RadioButton6.Checked = True
                            System.Windows.Forms.Application.DoEvents()
                            Dim conn3 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<db-password>'")
                            Using conn3
                                conn3.Open()
                                Dim cmd3 As OleDbCommand = New OleDbCommand("select 基本操作1,基本操作2,基本操作3,基本操作4,基本试题分析 from 二级VFP上机题 Where 题号=?", conn3)
                                ' The question number is the last eight characters of the trimmed
                                ' LinkLabel1 text.
                                cmd3.Parameters.AddWithValue("?", Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(ksmn.LinkLabel1.Text), 8))
                                Dim dr3 As OleDbDataReader = cmd3.ExecuteReader
                                ' The image path prefix ends with the last two characters of
                                ' LinkLabel1, and _11 to _14.jpg are appended for the four
                                ' operations.
                                Dim shijy As String = Application.StartupPath & "\dat\vfpsj" & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(ksmn.LinkLabel1.Text), 2)
                                Do While (dr3.Read())
                                    ' A null field becomes an empty string so the box can be
                                    ' measured.
                                    ksmn.RichTextBox9.Text = IIf(IsDBNull(dr3.Item("基本操作1")), "", dr3.Item("基本操作1"))
                                    ' An empty box keeps a height of 70. Otherwise the height is
                                    ' 16 pixels per line, so 5 lines give 80.
                                    If Len(Microsoft.VisualBasic.Trim(ksmn.RichTextBox9.Text)) = 0 Then
                                        ksmn.RichTextBox9.Height = 70
                                    Else
                                        ksmn.RichTextBox9.Height = ksmn.RichTextBox9.Lines.Length * 16
                                    End If
                                    ' Each picture box sits directly under its text box. A missing
                                    ' image leaves it 4 pixels high as a spacer, so the next text
                                    ' box starts just below.
                                    If File.Exists(shijy & "_11.jpg") Then
                                        ksmn.PictureBox5.Visible = True
                                        ksmn.PictureBox5.Top = ksmn.RichTextBox9.Height + ksmn.RichTextBox9.Top
                                        ksmn.PictureBox5.Width = 592
                                        ksmn.PictureBox5.Height = 123
                                        ksmn.PictureBox5.Image = Image.FromFile(shijy & "_11.jpg")
                                    Else
                                        ksmn.PictureBox5.Top = ksmn.RichTextBox9.Height + ksmn.RichTextBox9.Top
                                        ksmn.PictureBox5.Height = 4
                                    End If
                                    ksmn.RichTextBox10.Text = IIf(IsDBNull(dr3.Item("基本操作2")), "", dr3.Item("基本操作2"))
                                    If Len(Microsoft.VisualBasic.Trim(ksmn.RichTextBox10.Text)) = 0 Then
                                        ksmn.RichTextBox10.Height = 70
                                    Else
                                        ksmn.RichTextBox10.Height = ksmn.RichTextBox10.Lines.Length * 16
                                    End If
                                    ' Each text box after the first is placed under the previous
                                    ' picture box, which chains the layout down the panel.
                                    ksmn.RichTextBox10.Top = ksmn.PictureBox5.Height + ksmn.PictureBox5.Top
                                    If File.Exists(shijy & "_12.jpg") Then
                                        ksmn.PictureBox6.Visible = True
                                        ksmn.PictureBox6.Top = ksmn.RichTextBox10.Height + ksmn.RichTextBox10.Top
                                        ksmn.PictureBox6.Width = 592
                                        ksmn.PictureBox6.Height = 123
                                        ksmn.PictureBox6.Image = Image.FromFile(shijy & "_12.jpg")
                                    Else
                                        ksmn.PictureBox6.Top = ksmn.RichTextBox10.Height + ksmn.RichTextBox10.Top
                                        ksmn.PictureBox6.Height = 4
                                    End If
                                    ksmn.RichTextBox11.Text = IIf(IsDBNull(dr3.Item("基本操作3")), "", dr3.Item("基本操作3"))
                                    If Len(Microsoft.VisualBasic.Trim(ksmn.RichTextBox11.Text)) = 0 Then
                                        ksmn.RichTextBox11.Height = 70
                                    Else
                                        ksmn.RichTextBox11.Height = ksmn.RichTextBox11.Lines.Length * 16
                                    End If
                                    ksmn.RichTextBox11.Top = ksmn.PictureBox6.Height + ksmn.PictureBox6.Top
                                    If File.Exists(shijy & "_13.jpg") Then
                                        ksmn.PictureBox7.Visible = True
                                        ksmn.PictureBox7.Top = ksmn.RichTextBox11.Height + ksmn.RichTextBox11.Top
                                        ksmn.PictureBox7.Width = 592
                                        ksmn.PictureBox7.Height = 123
                                        ksmn.PictureBox7.Image = Image.FromFile(shijy & "_13.jpg")
                                    Else
                                        ksmn.PictureBox7.Top = ksmn.RichTextBox11.Height + ksmn.RichTextBox11.Top
                                        ksmn.PictureBox7.Height = 4

                                    End If
                                    ksmn.RichTextBox12.Text = IIf(IsDBNull(dr3.Item("基本操作4")), "", dr3.Item("基本操作4"))
                                    If Len(Microsoft.VisualBasic.Trim(ksmn.RichTextBox12.Text)) = 0 Then
                                        ksmn.RichTextBox12.Height = 70
                                    Else
                                        ksmn.RichTextBox12.Height = ksmn.RichTextBox12.Lines.Length * 16
                                    End If
                                    ksmn.RichTextBox12.Top = ksmn.PictureBox7.Height + ksmn.PictureBox7.Top
                                    If File.Exists(shijy & "_14.jpg") Then
                                        ksmn.PictureBox8.Visible = True
                                        ksmn.PictureBox8.Top = ksmn.RichTextBox12.Height + ksmn.RichTextBox12.Top
                                        ksmn.PictureBox8.Width = 592
                                        ksmn.PictureBox8.Height = 123
                                        ksmn.PictureBox8.Image = Image.FromFile(shijy & "_14.jpg")
                                    Else
                                        ksmn.PictureBox8.Top = ksmn.RichTextBox12.Height + ksmn.RichTextBox12.Top
                                        ' The last spacer is 1 pixel rather than 4, since nothing
                                        ' follows it but the analysis box.
                                        ksmn.PictureBox8.Height = 1
                                    End If
                                    ksmn.RichTextBox13.Text = IIf(IsDBNull(dr3.Item("基本试题分析")), "", dr3.Item("基本试题分析"))
                                Loop
                                dr3.Close()
                                conn3.Close()
                            End Using
                        End If
                        End Using
                        ' ksmn is re-enabled only on this path; the branches that go back to main
                        ' close it instead.
                        ksmn.Enabled = True
                    Else
                        ' Declining to view the scores takes the same close-and-return-to-main
                        ' path as the early exit above.
                        ExamMenuForm.Close()
                        Me.Close()
                        ksmn.Close()
                        System.Windows.Forms.Application.DoEvents()
                        Me.Close()
                        System.Windows.Forms.Application.DoEvents()
                        MainForm.Show()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' The label's own text is the toggle state, and it always names the action the next click
        ' performs.
        If Label1.Text = "隐藏窗口" Then
            Label1.Text = "显示窗口"
            ksmn.Hide()
        ElseIf Label1.Text = "显示窗口" Then
            Label1.Text = "隐藏窗口"
            ksmn.Show()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Because 0 And any value is 0, the first case is chosen whenever minutesLeft is 0. The second is
        ' chosen only when minutesLeft is 5, Label3 reads 5 and Label5 reads 00.
        Select Case minutesLeft
            Case 0 And Label3.Text = "0" And Label5.Text = "59"
                ' The timer stops before the modal message, so no tick fires while the box is
                ' open.
                Timer1.Enabled = False  '"停止计时
                MsgBox("时间已到，点击确定结束考试！", vbOKOnly, "提示信息")
                ksmn.Hide()
                System.Windows.Forms.Application.DoEvents()
                Me.Hide()
                System.Windows.Forms.Application.DoEvents()
                MainForm.Show()
                System.Windows.Forms.Application.DoEvents()
            Case 5 And Label3.Text = "5" And Label5.Text = "00"
                Timer1.Enabled = False
                MsgBox("您还有5分钟的操作时间！", vbOKOnly, "提示信息")
                ' After the five-minute warning the seconds restart at 59. secondTicks is not reset
                ' here, so it continues from its current count.
                Label5.Text = "59"
                Timer1.Enabled = True
            Case Else
                ' For ticks within a minute, the seconds drop by one and are zero-padded to two
                ' digits. For example, Str(9) is " 9", LTrim makes it "9", "09" follows and Right
                ' keeps "09".
                If secondTicks < 60 Then
                    Label5.Text = Microsoft.VisualBasic.Right("0" & LTrim(Str(Val(Label5.Text) - 1)), 2)
                    secondTicks = secondTicks + 1
                Else
                    ' A minute has passed: the minutes are lowered, minutesLeft is refreshed, and the
                    ' seconds drop once more.
                    Label3.Text = LTrim(Val(Label3.Text) - 1)
                    Label5.Text = Microsoft.VisualBasic.Right("0" & LTrim(Str(Val(Label5.Text) - 1)), 2)
                    minutesLeft = Val(Label3.Text)
                    ' When the seconds just reached 00, Exit Select skips the reset, so the bar
                    ' shows mm:00 for that tick. secondTicks stays at 60, so the next tick takes this
                    ' branch again.
                    If Label5.Text = "00" Then Exit Select
                    ' The new minute starts at 59 with the tick counter back at 1.
                    Label5.Text = "59"
                    secondTicks = 1
                End If
        End Select
    End Sub

End Class
