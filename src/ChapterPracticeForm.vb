' Builds a practice session for one chapter: on load it empties the work table ls_lx, copies the
' matching questions into it, numbers them 1..n by 编号 order and lays out a scrolling stack of
' text, optional picture and four radio options for each question inside Panel2. Each radio click
' writes the chosen letter back to ls_lx by question number. Button2 then reads ls_lx into
' DataGridView1, marks each answered row right or wrong and shows the score. Load must run before
' any click, because it alone fills ls_lx and assigns the 序号 values that the other handlers key
' on.
Public Class ChapterPracticeForm

    ''' <summary>
    ''' Closing by any route, including the title bar, shows main again.
    ''' </summary>
    Private Sub ChapterPracticeForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MainForm.Show()
    End Sub

    Private Sub ChapterPracticeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel2.Left = 1
        Panel2.Top = 1
        ' Removes controls from an earlier layout so the question stack starts empty.
        Panel2.Controls.Clear()

        '建立连接
        Using conn As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD'")

            Dim ls_cmd As Data.OleDb.OleDbCommand
            Dim ls_dr As Data.OleDb.OleDbDataReader
            Dim ls_sjk As Data.OleDb.OleDbCommand
            Dim ls_sjr As Data.OleDb.OleDbDataReader
            conn.Open()


            ' Clears the work table first so rows from an earlier session cannot mix with this
            ' chapter's rows.
            Dim CmdText = "Delete From ls_lx"
            ls_cmd = New Data.OleDb.OleDbCommand(CmdText, conn)
            ls_dr = ls_cmd.ExecuteReader()

            ls_dr.Close()
            ls_dr = Nothing
            ' The source table name comes from Label301's text and is joined into the SQL. The
            ' chapter is matched on the first two characters of 章节 against Label302's text.
            Dim cmdtext1 = "Select * From " & Trim(Label301.Text) & " Where left(章节,2)=? Order By 编号 Asc"
            ls_sjk = New Data.OleDb.OleDbCommand(cmdtext1, conn)
            ls_sjk.Parameters.AddWithValue("?", Trim(Label302.Text))
            ls_sjr = ls_sjk.ExecuteReader()
            Do While ls_sjr.Read()
                Dim cmdtx2 As Data.OleDb.OleDbCommand
                Dim CmdRead2 As Data.OleDb.OleDbDataReader
                ' Each copied row starts with an empty 考生答案 and 序号 0. The real 序号 is set later,
                ' while the controls are built.
                cmdtx2 = New Data.OleDb.OleDbCommand("Insert Into ls_lx(编号,章节,内容,答案,模考,试题分析,考生答案,序号) Values(?,?,?,?,?,?,'',0)", conn)
                ' Null source fields become "" (or 0 for 编号) before CStr, so the insert never
                ' receives DBNull.
                cmdtx2.Parameters.AddWithValue("?", CStr(IIf(IsDBNull(ls_sjr("编号")), 0, ls_sjr("编号"))))
                cmdtx2.Parameters.AddWithValue("?", CStr(IIf(IsDBNull(ls_sjr("章节")), "", ls_sjr("章节"))))
                cmdtx2.Parameters.AddWithValue("?", CStr(IIf(IsDBNull(ls_sjr("内容")), "", ls_sjr("内容"))))
                cmdtx2.Parameters.AddWithValue("?", CStr(IIf(IsDBNull(ls_sjr("答案")), "", ls_sjr("答案"))))
                cmdtx2.Parameters.AddWithValue("?", CStr(IIf(IsDBNull(ls_sjr("模考")), "", ls_sjr("模考"))))
                cmdtx2.Parameters.AddWithValue("?", CStr(IIf(IsDBNull(ls_sjr("试题分析")), "", ls_sjr("试题分析"))))
                CmdRead2 = cmdtx2.ExecuteReader

                CmdRead2.Close()
                CmdRead2 = Nothing
            Loop
            ls_sjr.Close()
            ls_sjr = Nothing
            Dim zj As Integer = 0
            Dim ls_dr1 As Data.OleDb.OleDbDataReader
            Dim ls_cmd1 As Data.OleDb.OleDbCommand

            ' The row count sizes the control arrays below. They get zj+1 slots because numbering
            ' starts at 1 and slot 0 stays unused.
            ls_cmd1 = New Data.OleDb.OleDbCommand("Select count(*) as brows From ls_lx", conn)
            ls_dr1 = ls_cmd1.ExecuteReader()
            Do While ls_dr1.Read()
                zj = ls_dr1(0)

            Loop
            ls_dr1.Close()
            ls_dr1 = Nothing

            Dim ls_sjk1 As Data.OleDb.OleDbCommand
            Dim ls_sjr1 As Data.OleDb.OleDbDataReader


            ls_sjk1 = New Data.OleDb.OleDbCommand("Select * From ls_lx Order By 编号 Asc", conn)
            ls_sjr1 = ls_sjk1.ExecuteReader()
            Dim LS_RichTextBox(zj) As RichTextBox
            Dim LS_Panel(zj) As Panel
            Dim LS_PictureBox(zj) As PictureBox
            Dim LS_Label(zj) As Label
            Dim LS_TextBox(zj) As TextBox
            Dim LS_RichTop As Integer = 0
            Dim LS_Number As Integer = 0
            Do While ls_sjr1.Read()
                LS_Number = LS_Number + 1
                Dim ls_cmd2 As Data.OleDb.OleDbCommand
                Dim ls_dr2 As Data.OleDb.OleDbDataReader
                ' Numbers questions 1, 2, 3… in 编号 order. radio_Click and the grid both rely on
                ' this 序号.
                ls_cmd2 = New Data.OleDb.OleDbCommand("Update ls_lx Set 序号=" & LS_Number & " Where 编号=?", conn)
                ls_cmd2.Parameters.AddWithValue("?", ls_sjr1("编号").ToString())
                ls_dr2 = ls_cmd2.ExecuteReader()

                ls_dr2.Close()
                ls_dr2 = Nothing
                ls_cmd2 = Nothing
                Dim LS_RichTextBox1 As New Windows.Forms.RichTextBox
                Dim LS_Panel1 As New Windows.Forms.Panel
                Dim LS_PictureBox1 As New Windows.Forms.PictureBox
                Dim LS_Label1 As New Windows.Forms.Label
                LS_RichTextBox1.Top = LS_RichTop + 1
                LS_RichTextBox1.Left = 3
                ' Keeps the stem up to the first "A、" and drops that marker. For
                ' "1+1=?A、2B、3C、4D、5", InStr gives 5, Mid(…,1,6) yields "1+1=?A、", and the result
                ' is "1+1=?". With no "A、", only the number and "." are shown.
                LS_RichTextBox1.Text = LS_Number & "." & (IIf(InStr(ls_sjr1("内容"), "A、") > 0, Replace((Mid(ls_sjr1("内容"), 1, InStr(ls_sjr1("内容"), "A、") + 1)), "A、", ""), ""))
                LS_RichTextBox1.ScrollBars = Windows.Forms.RichTextBoxScrollBars.None
                LS_RichTextBox1.BackColor = Color.White
                LS_RichTextBox1.Multiline = True
                LS_RichTextBox1.BorderStyle = Windows.Forms.BorderStyle.None
                LS_RichTextBox1.Width = 850
                ' Sizes the box at 16 pixels per text line, so with no scroll bars the whole stem
                ' stays visible.
                LS_RichTextBox1.Height = (LS_RichTextBox1.Lines.Length) * 16
                LS_RichTextBox(LS_Number) = LS_RichTextBox1
                LS_RichTextBox1.ReadOnly = True
                Panel2.Controls.Add(LS_RichTextBox(LS_Number))
                LS_PictureBox1.Width = 1192
                LS_PictureBox1.Left = 3
                LS_PictureBox1.Top = LS_RichTextBox1.Top + LS_RichTextBox1.Height

                LS_PictureBox1.BackColor = Color.White
                LS_PictureBox(LS_Number) = LS_PictureBox1
                Panel2.Controls.Add(LS_PictureBox(LS_Number))
                ' A picture is optional: it is loaded from dat\VFP<编号>.jpg. Without the file the
                ' box shrinks to 1 pixel, so the options sit right under the text.
                Dim s1 As String = Application.StartupPath & "\dat\VFP" & Trim(ls_sjr1("编号")) & ".jpg"
                If System.IO.File.Exists(s1) Then
                    LS_PictureBox1.Height = 120
                    LS_PictureBox1.Image = Bitmap.FromFile(Application.StartupPath & "\dat\VFP" & Trim(ls_sjr1("编号")) & ".jpg")
                Else
                    LS_PictureBox1.Height = 1
                End If
                ' Sets the same top as before, after the height has been decided.
                LS_PictureBox1.Top = LS_RichTextBox1.Height + LS_RichTextBox1.Top
                LS_Panel1.Width = 1112
                LS_Panel1.Height = 59
                LS_Panel1.Left = 0
                LS_Panel1.Top = LS_PictureBox1.Top + LS_PictureBox1.Height
                ' The panel's Text holds the question number. radio_Click reads it from the
                ' clicked button's parent to know which row to update.
                LS_Panel1.Text = LS_Number
                LS_Panel1.BackColor = Color.White
                LS_Panel(LS_Number) = LS_Panel1
                Panel2.Controls.Add(LS_Panel(LS_Number))
                ' Has five slots, but only indexes 0 to 3 are filled, one per option.
                Dim LS_Radiobutton(4) As RadioButton

                For i = 0 To 3
                    Dim LSRadiobutton1 As New Windows.Forms.RadioButton
                    LSRadiobutton1.Left = 0
                    LSRadiobutton1.Width = 1110
                    LSRadiobutton1.Height = 16

                    ' Options are cut from 内容 by their markers: A runs from after "A、" up to "B、",
                    ' B up to "C、", C up to "D、", and D to the end. With the example above the
                    ' texts are "A）2", "B）3", "C）4" and "D）5". Without "A、" the buttons get no
                    ' text and all stay at top 0; so does each option whose marker is missing, and
                    ' the last option present runs to the end.
                    If InStr(ls_sjr1("内容"), "A、") > 0 Then
                        If i = 0 Then
                            LSRadiobutton1.Top = -1
                            LSRadiobutton1.Text = "A）" & Mid(Mid(ls_sjr1("内容"), InStr(ls_sjr1("内容"), "A、") + 2), 1, InStr(Mid(ls_sjr1("内容"), InStr(ls_sjr1("内容"), "A、") + 2) & "B、", "B、") - 1)
                        End If
                        If i = 1 And InStr(ls_sjr1("内容"), "B、") > 0 Then
                            LSRadiobutton1.Top = 13
                            LSRadiobutton1.Text = "B）" & Mid(Mid(ls_sjr1("内容"), InStr(ls_sjr1("内容"), "B、") + 2), 1, InStr(Mid(ls_sjr1("内容"), InStr(ls_sjr1("内容"), "B、") + 2) & "C、", "C、") - 1)
                        End If
                        If i = 2 And InStr(ls_sjr1("内容"), "C、") > 0 Then
                            LSRadiobutton1.Top = 27
                            LSRadiobutton1.Text = "C）" & Mid(Mid(ls_sjr1("内容"), InStr(ls_sjr1("内容"), "C、") + 2), 1, InStr(Mid(ls_sjr1("内容"), InStr(ls_sjr1("内容"), "C、") + 2) & "D、", "D、") - 1)

                        End If
                        If i = 3 And InStr(ls_sjr1("内容"), "D、") > 0 Then
                            LSRadiobutton1.Top = 42
                            LSRadiobutton1.Text = "D）" & Mid(ls_sjr1("内容"), InStr(ls_sjr1("内容"), "D、") + 2)
                        End If
                    End If
                    ' All four buttons sit in one panel per question, so WinForms keeps one choice
                    ' per question.
                    LS_Radiobutton(i) = LSRadiobutton1
                    LSRadiobutton1.Cursor = Cursors.Hand
                    AddHandler LSRadiobutton1.Click, AddressOf Me.radio_Click
                    LS_Panel1.Controls.Add(LS_Radiobutton(i))
                Next


                LS_Label1.Width = 1112
                LS_Label1.Left = 3
                LS_Label1.Top = LS_Panel1.Top + LS_Panel1.Height
                LS_Label1.Height = 1
                LS_Label1.BackColor = Color.Goldenrod
                LS_Label(LS_Number) = LS_Label1
                Panel2.Controls.Add(LS_Label(LS_Number))
                ' The next question starts 2 pixels below this question's 1-pixel separator line.
                LS_RichTop = LS_Label1.Top + LS_Label1.Height + 2

            Loop
            ls_sjr1.Close()
            ls_sjr1 = Nothing

            conn.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Uses ActiveControl rather than sender. After a click that is the chosen radio button, and
    ''' its parent panel carries the question number.
    ''' </summary>
    Private Sub radio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using conn As New Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD'")
            Dim ls_cmd As Data.OleDb.OleDbCommand
            Dim ls_dr As Data.OleDb.OleDbDataReader
            conn.Open()
            ls_cmd = New Data.OleDb.OleDbCommand("Update ls_lx Set 考生答案=? Where 序号=" & Val(ActiveControl.Parent.Text), conn)
            ' Stores only the first letter of the option text, e.g. "B）3" becomes "B". This is the
            ' form Button2 compares against 答案.
            ls_cmd.Parameters.AddWithValue("?", Microsoft.VisualBasic.Left(Trim(ActiveControl.Text), 1))
            ls_dr = ls_cmd.ExecuteReader()

            ls_dr.Close()
            conn.Close()
            ls_dr = Nothing
        End Using

    End Sub

    ''' <summary>
    ''' Closes the form and shows main. FormClosed also calls main.Show.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
        MainForm.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The button's caption is the toggle state: one caption shows the graded grid, the other
        ' returns to the question panel.
        If Button2.Text = "查看答案和分值" Then
            Button2.Text = "进入答案题窗口"
            DataGridView1.Left = 1
            DataGridView1.Top = 1
            Panel2.Visible = False
            Panel1.Visible = True
            DataGridView1.Visible = True
            Dim connString As String
            Dim sSql As String
            Dim Oconnection As OleDb.OleDbConnection
            connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD'"
            Oconnection = New OleDb.OleDbConnection(connString)
            Oconnection.Open()

            ' ' ' AS 情况 adds an empty fifth column for the √/× marks. The designer columns bind by
            ' DataPropertyName in this order, so cell indexes 0 to 4 are 序号, 内容, 答案, 考生答案, 情况.
            sSql = "Select 序号,内容,答案,考生答案,' ' AS 情况 From ls_lx Order By 序号 Asc"

            Dim da As OleDb.OleDbDataAdapter
            da = New OleDb.OleDbDataAdapter(sSql, Oconnection)
            Oconnection.Close()
            ''把OleDbDataAdapter的数据填充到一个DataSet中,该DataSet名为"ls_lx"
            Dim MyDs As DataSet
            MyDs = New DataSet

            ' Fill opens and closes the adapter's connection by itself, so it works even though
            ' the connection was closed above.
            da.Fill(MyDs, "ls_lx")

            ''数据绑定
            DataGridView1.DataSource = MyDs.Tables("ls_lx")
            Dim a, c As Integer
            DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Wrapping plus AutoResizeRows lets long question text show in full in the 内容 column.
            DataGridView1.AutoResizeRows()
            a = 0
            c = 0
            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
            For i = 0 To (DataGridView1.RowCount - 1)
                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(0)
                ' a counts answered rows, those with 考生答案 neither null nor blank. c counts rows
                ' where the trimmed key equals the trimmed answer. Unanswered rows get no mark.
                If Not (DataGridView1.Rows(i).Cells(3).Value Is DBNull.Value) Then
                    If Len(Trim(DataGridView1.Rows(i).Cells(3).Value)) > 0 Then
                        a = a + 1
                        If Trim(DataGridView1.Rows(i).Cells(2).Value) = Trim(DataGridView1.Rows(i).Cells(3).Value) Then
                            DataGridView1.Rows(i).Cells(4).Value = "√"
                            c = c + 1
                        Else

                            DataGridView1.Rows(i).Cells(4).Value = "×"
                        End If
                    End If
                End If
            Next
            ' If nothing was answered, the rate is left out so c / a never divides by zero.
            ' Example: 10 rows, a = 4, c = 3 gives "75.00%".
            If (c = 0) And (a = 0) Then
                Label1.Text = "总题数：" & DataGridView1.RowCount & " 道  您做了：" & a & " 道题  做对的是：" & c & " 道题"
            Else
                Label1.Text = "总题数：" & DataGridView1.RowCount & " 道  您做了：" & a & " 道题  做对的是：" & c & " 道题   正确率：" & Format(c / a * 100, "0.00") & "%"
            End If
            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
            DataGridView1.Refresh()
        ElseIf Button2.Text = "进入答案题窗口" Then
            Button2.Text = "查看答案和分值"
            Panel2.Visible = True
            DataGridView1.Visible = False

            Panel1.Visible = False
        End If

    End Sub
End Class
