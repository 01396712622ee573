' Runs one chapter's practice questions: Load reads the chapter's rows from the Jet database and
' shows the first one, and the previous/next buttons work out a neighbouring question number and
' load that single row. Each row fills four text panes. Each pane may be followed by a picture
' found on disk, and the panes and pictures are stacked top to bottom in one scrolling panel. A
' hidden panel holds the row's analysis text. The menu and buttons then act on the practice folder
' named in LinkLabel1. They write that path to a config file and start VFP6, or write it to a text
' file, run the grader and wait for it, then show the score file it leaves behind. Closing the
' form deletes the whole C:\VFPLX tree and shows main again.
Imports System.Data.OleDb 
Imports System.Management
Imports System.IO

''' <summary>
''' Label301 holds the subject, Label303 the chapter and Label304 the current question number; every
''' handler reads these labels as its state. LinkLabel1's text carries the practice folder path
''' after a five-character prefix, so each Mid(…, 6) in this class recovers that path.
''' </summary>
Public Class ChapterPracticeForm2
    Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Long
    '删除指定目录下所有文件的子过程
    Public Sub RecurseTree(ByVal CurrPath As String)
        ' Deletes CurrPath and everything beneath it, depth first, using the VB Dir iterator; the
        ' folder itself is removed last, once it is empty.
        Dim File, CurrDir As String

        CurrDir = CurrPath & "\"   '扫描当前路径
        ' The attribute mask makes Dir also list subfolders and hidden, system and read-only
        ' entries, so none of them are skipped and left behind to block the final RmDir.
        File = Dir(CurrDir, vbDirectory Or vbNormal Or vbHidden Or vbSystem Or vbReadOnly Or vbVolume)

        Do While File <> ""
            If File <> "." And File <> ".." Then
                ' A subfolder is emptied and removed by the recursive call. That call resets the
                ' single shared Dir iterator, so the listing of this folder starts over; this is
                ' safe because entries already handled are gone by then.
                If (GetAttr(CurrDir & File) And vbDirectory) = vbDirectory Then
                    RecurseTree(CurrDir & File)
                    File = Dir(CurrDir, vbDirectory Or vbNormal Or vbHidden Or vbSystem Or vbReadOnly Or vbVolume)
                Else
                    ' The attributes are cleared to normal first so Kill can also delete
                    ' read-only, hidden and system files.
                    SetAttr(CurrDir & File, vbNormal)
                    Kill(CurrDir & File)
                    File = Dir()
                End If
            Else
                File = Dir()
            End If
            ' DoEvents keeps the window painting while a large tree is being deleted.
            Application.DoEvents()
        Loop
        ' The folder is now empty and its own attributes are cleared, so RmDir can remove it.
        SetAttr(CurrPath, vbNormal)
        RmDir(CurrPath)
    End Sub
    Private Sub ChapterPracticeForm2_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' If anything fails, such as C:\VFPLX not existing or a file being locked, control jumps
        ' straight to the label, so main is still shown after the error.
        On Error GoTo 200
        RecurseTree("C:\VFPLX")
        Application.DoEvents()
200:
        MainForm.Show()
    End Sub

    Private Sub ChapterPracticeForm2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim StrPath As String
        ' Moves the question panel up under the 24-pixel menu strip, from the designer position it
        ' was given.
        Panel1.Left = 1 : Panel1.Top = 24
        Using conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER'")
            conn.Open()
            Application.DoEvents()
            ' Rows come back sorted by question number, so the first row read is the chapter's
            ' lowest-numbered question.
            Dim Ciku As New OleDbCommand("select * from 二级VFP章节 Where 章节=? Order By 题号 Asc", conn)
            ' Jet OLE DB binds "?" placeholders by position, so parameters must be added in the
            ' same order as they appear in the SQL.
            Ciku.Parameters.AddWithValue("?", Trim(Label303.Text))
            StrPath = Application.StartupPath & "\dat\vfpzj"   '图片所在的文件夹      
            Dim sjdr As OleDbDataReader = Ciku.ExecuteReader
            Application.DoEvents()
            Dim rowsRead As Integer = 0

            While sjdr.Read

                ' The second pass through the loop leaves the handler, so only the first row is
                ' ever shown. The Using block still disposes the connection on this early exit.
                If rowsRead = 1 Then Exit Sub
                rowsRead = rowsRead + 1
                ' The question number from the row replaces Label304. The previous/next buttons
                ' later do arithmetic on its last characters.
                Label304.Text = sjdr("题号")
                If Label301.Text = "VFP" Then
                    LinkLabel1.Text = "练习文件夹C:\VFPLX\" & Label304.Text
                    ' The prefix "练习文件夹" has five characters and "C:\VFPLX\" has nine, so position
                    ' 15 is the first character of the question number. Numbers starting with CX
                    ' or ZH hide the grading button.
                    If Mid(LinkLabel1.Text, 15, 2) = "CX" Or Mid(LinkLabel1.Text, 15, 2) = "ZH" Then
                        Button6.Visible = False
                    Else
                        Button6.Visible = True
                    End If
                ElseIf Label301.Text = "Access" Then
                    LinkLabel1.Text = "练习文件夹C:\ACLX\" & Label304.Text
                    Button6.Visible = True
                ElseIf Label301.Text = "VB" Then
                End If
                ' A DBNull column becomes an empty string, so the pane can always be measured.
                RichTextBox1.Text = IIf(IsDBNull(sjdr("内容1")), "", sjdr("内容1"))
                ' A blank pane is given a fixed 70 pixels. Otherwise each line gets 16 pixels: for
                ' example, 3 lines give 48, and with RichTextBox1 at top 2 its picture starts at
                ' 50.
                If Len(Trim(RichTextBox1.Text)) = 0 Then
                    RichTextBox1.Height = 70
                Else
                    RichTextBox1.Height = RichTextBox1.Lines.Length * 16
                End If
                ' Picture files are named StrPath, then the question number, then _11 to _14 for
                ' panes 1 to 4. StrPath has no trailing backslash, so the name is joined directly
                ' onto "vfpzj".
                If System.IO.File.Exists(StrPath & Label304.Text & "_11.jpg") Then
                    PictureBox1.Visible = True
                    PictureBox1.Top = RichTextBox1.Height + RichTextBox1.Top
                    PictureBox1.Width = 592
                    PictureBox1.Height = 123
                    PictureBox1.Image = Image.FromFile(StrPath & Label304.Text & "_11.jpg")
                Else
                    PictureBox1.Top = RichTextBox1.Height + RichTextBox1.Top
                    ' With no picture, the box shrinks to a 2-pixel strip that the next pane
                    ' stacks under. In the example above, RichTextBox2 then starts at 50 + 2 = 52.
                    PictureBox1.Height = 2
                End If
                RichTextBox2.Text = IIf(IsDBNull(sjdr("内容2")), "", sjdr("内容2"))
                If Len(Trim(RichTextBox2.Text)) = 0 Then
                    RichTextBox2.Height = 70
                Else
                    RichTextBox2.Height = RichTextBox2.Lines.Length * 16
                End If
                ' Each pane is placed just below the previous picture's bottom edge, so the
                ' heights worked out above chain into one continuous column inside the scrolling
                ' Panel1.
                RichTextBox2.Top = PictureBox1.Height + PictureBox1.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_12.jpg") Then
                    PictureBox2.Visible = True
                    PictureBox2.Top = RichTextBox2.Height + RichTextBox2.Top

                    PictureBox2.Width = 592 : PictureBox2.Height = 123
                    PictureBox2.Image = Image.FromFile(StrPath & Label304.Text & "_12.jpg")
                Else
                    PictureBox2.Top = RichTextBox2.Height + RichTextBox2.Top
                    PictureBox2.Height = 2
                End If
                RichTextBox3.Text = IIf(IsDBNull(sjdr("内容3")), "", sjdr("内容3"))
                If Len(Trim(RichTextBox3.Text)) = 0 Then
                    RichTextBox3.Height = 70
                Else
                    RichTextBox3.Height = RichTextBox3.Lines.Length * 16
                End If
                RichTextBox3.Top = PictureBox2.Height + PictureBox2.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_13.jpg") Then
                    PictureBox3.Visible = True
                    PictureBox3.Top = RichTextBox3.Height + RichTextBox3.Top

                    PictureBox3.Width = 592 : PictureBox3.Height = 123
                    PictureBox3.Image = Image.FromFile(StrPath & Label304.Text & "_13.jpg")
                Else
                    PictureBox3.Top = RichTextBox3.Height + RichTextBox3.Top
                    PictureBox3.Height = 2
                End If
                RichTextBox4.Text = IIf(IsDBNull(sjdr("内容4")), "", sjdr("内容4"))
                If Len(Trim(RichTextBox4.Text)) = 0 Then
                    RichTextBox4.Height = 70
                Else
                    RichTextBox4.Height = RichTextBox4.Lines.Length * 16
                End If
                RichTextBox4.Top = PictureBox3.Height + PictureBox3.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_14.jpg") Then
                    PictureBox4.Visible = True
                    PictureBox4.Top = RichTextBox4.Height + RichTextBox4.Top

                    PictureBox4.Width = 592 : PictureBox4.Height = 123
                    PictureBox4.Image = Image.FromFile(StrPath & Label304.Text & "_14.jpg")
                Else
                    PictureBox4.Top = RichTextBox4.Height + RichTextBox4.Top
                    ' The last picture collapses to 1 pixel rather than 2, because nothing is
                    ' stacked beneath it.
                    PictureBox4.Height = 1
                End If
                ' The analysis text goes into the hidden Panel2 pane and appears only when the
                ' analysis menu item is chosen.
                RichTextBox5.Text = IIf(IsDBNull(sjdr("分析")), "", sjdr("分析"))

            End While

            sjdr.Close()
            sjdr = Nothing
            conn.Close()
        End Using
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim StrPath As String
        ' Moving to another question is refused while any VFP6 process is running.
        If Process.GetProcessesByName("VFP6").Length > 0 Then
            MsgBox("请关闭正在打开的Visual FoxPro后操作！", vbExclamation, "提示信息")
            Exit Sub
        End If

        Button2.Enabled = True
        ' The last three characters of the number are parsed and reduced by one, and the number is
        ' rebuilt from its first Len−2 characters plus a two-digit result. For example, "27660005"
        ' parses "005" as 5, giving 4 and "27660004". Str puts a leading space in front of the
        ' digits, which Trim removes before padding with "0".
        If Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) - 1 > 1 Then
            Label304.Text = Mid(Trim(Label304.Text), 1, Len(Trim(Label304.Text)) - 2) & Microsoft.VisualBasic.Right("0" & Trim(Str(Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) - 1)), 2)
        ElseIf Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) - 1 = 1 Then
            ' Stepping down to 1 (for example, "27660002" becomes "27660001") also disables the
            ' previous button. At 1 itself, the result is 0, neither branch runs and the number
            ' stays the same.
            Label304.Text = Mid(Trim(Label304.Text), 1, Len(Trim(Label304.Text)) - 2) & Microsoft.VisualBasic.Right("0" & Trim(Str(Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) - 1)), 2)
            Button1.Enabled = False
        End If
        ' The VFP folder path is set before the query runs. If no row matches, this path stays,
        ' and the panes keep the previous question's content.
        LinkLabel1.Text = "练习文件夹C:\VFPLX\" & Label304.Text
        If Mid(LinkLabel1.Text, 15, 2) = "CX" Or Mid(LinkLabel1.Text, 15, 2) = "ZH" Then
            Button6.Visible = False
        Else
            Button6.Visible = True
        End If
        Using conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER'")
            conn.Open()
            Application.DoEvents()
            ' Selects one specific question by both chapter and number, unlike Load, which takes
            ' the whole chapter.
            Dim Ciku As New OleDbCommand("select * from 二级VFP章节 Where 章节=? and 题号=?", conn)
            Ciku.Parameters.AddWithValue("?", Trim(Label303.Text))
            Ciku.Parameters.AddWithValue("?", Label304.Text)
            StrPath = Application.StartupPath & "\dat\vfpzj"   '图片所在的文件夹      
            Dim sjdr As OleDbDataReader = Ciku.ExecuteReader
            Application.DoEvents()
            Dim rowsRead As Integer = 0

            While sjdr.Read

                ' A chapter/number pair is expected to match at most one row; any further row ends
                ' the handler here.
                If rowsRead = 1 Then Exit Sub
                rowsRead = rowsRead + 1
                Label304.Text = sjdr("题号")
                If Label301.Text = "VFP" Then
                    LinkLabel1.Text = "练习文件夹C:\VFPLX\" & Label304.Text
                    If Mid(LinkLabel1.Text, 15, 2) = "CX" Or Mid(LinkLabel1.Text, 15, 2) = "ZH" Then
                        Button6.Visible = False
                    Else
                        Button6.Visible = True
                    End If
                ElseIf Label301.Text = "Access" Then
                    LinkLabel1.Text = "练习文件夹C:\ACLX\" & Label304.Text
                    Button6.Visible = True
                ElseIf Label301.Text = "VB" Then
                End If

                RichTextBox1.Text = IIf(IsDBNull(sjdr("内容1")), "", sjdr("内容1"))
                If Len(Trim(RichTextBox1.Text)) = 0 Then
                    RichTextBox1.Height = 70
                Else
                    RichTextBox1.Height = RichTextBox1.Lines.Length * 16
                End If
                If System.IO.File.Exists(StrPath & Label304.Text & "_11.jpg") Then
                    PictureBox1.Visible = True
                    PictureBox1.Top = RichTextBox1.Height + RichTextBox1.Top
                    PictureBox1.Width = 592 : PictureBox1.Height = 123
                    PictureBox1.Image = Image.FromFile(StrPath & Label304.Text & "_11.jpg")
                Else
                    PictureBox1.Top = RichTextBox1.Height + RichTextBox1.Top
                    PictureBox1.Height = 2
                End If

                RichTextBox2.Text = IIf(IsDBNull(sjdr("内容2")), "", sjdr("内容2"))
                If Len(Trim(RichTextBox2.Text)) = 0 Then
                    RichTextBox2.Height = 70
                Else
                    RichTextBox2.Height = RichTextBox2.Lines.Length * 16
                End If
                RichTextBox2.Top = PictureBox1.Height + PictureBox1.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_12.jpg") Then
                    PictureBox2.Visible = True
                    PictureBox2.Top = RichTextBox2.Height + RichTextBox2.Top
                    PictureBox2.Width = 592 : PictureBox2.Height = 123
                    PictureBox2.Image = Image.FromFile(StrPath & Label304.Text & "_12.jpg")
                Else
                    PictureBox2.Top = RichTextBox2.Height + RichTextBox2.Top
                    PictureBox2.Height = 2
                End If

                RichTextBox3.Text = IIf(IsDBNull(sjdr("内容3")), "", sjdr("内容3"))
                If Len(Trim(RichTextBox3.Text)) = 0 Then
                    RichTextBox3.Height = 70
                Else
                    RichTextBox3.Height = RichTextBox3.Lines.Length * 16
                End If
                RichTextBox3.Top = PictureBox2.Height + PictureBox2.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_13.jpg") Then
                    PictureBox3.Visible = True
                    PictureBox3.Top = RichTextBox3.Height + RichTextBox3.Top
                    PictureBox3.Width = 592 : PictureBox3.Height = 123
                    PictureBox3.Image = Image.FromFile(StrPath & Label304.Text & "_13.jpg")
                Else
                    PictureBox3.Top = RichTextBox3.Height + RichTextBox3.Top
                    PictureBox3.Height = 2
                End If

                RichTextBox4.Text = IIf(IsDBNull(sjdr("内容4")), "", sjdr("内容4"))
                If Len(Trim(RichTextBox4.Text)) = 0 Then
                    RichTextBox4.Height = 70
                Else
                    RichTextBox4.Height = RichTextBox4.Lines.Length * 16
                End If
                RichTextBox4.Top = PictureBox3.Height + PictureBox3.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_14.jpg") Then
                    PictureBox4.Visible = True
                    PictureBox4.Top = RichTextBox4.Height + RichTextBox4.Top
                    PictureBox4.Width = 592 : PictureBox4.Height = 123
                    PictureBox4.Image = Image.FromFile(StrPath & Label304.Text & "_14.jpg")
                Else
                    PictureBox4.Top = RichTextBox4.Height + RichTextBox4.Top
                    PictureBox4.Height = 1
                End If
                RichTextBox5.Text = IIf(IsDBNull(sjdr("分析")), "", sjdr("分析"))

            End While

            sjdr.Close()
            sjdr = Nothing
            conn.Close()
        End Using
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Using conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER'")
            conn.Open()
            ' Writes the four pane texts back to the row chosen by the current chapter and number.
            ' The six parameters are positional, so their order below must follow the SQL.
            Dim Ciku As New OleDbCommand("Update 二级VFP章节 Set 内容1 =?,内容2 =?,内容3 =?,内容4 =? Where 章节=? and 题号=?", conn)
            Ciku.Parameters.AddWithValue("?", RichTextBox1.Text)
            Ciku.Parameters.AddWithValue("?", RichTextBox2.Text)
            Ciku.Parameters.AddWithValue("?", RichTextBox3.Text)
            Ciku.Parameters.AddWithValue("?", RichTextBox4.Text)
            Ciku.Parameters.AddWithValue("?", Trim(Label303.Text))
            Ciku.Parameters.AddWithValue("?", Label304.Text)

            ' ExecuteReader also runs a non-query statement such as this UPDATE; the empty reader
            ' is closed at once.
            Dim sjdr As OleDbDataReader = Ciku.ExecuteReader
            sjdr.Close() : conn.Close()
        End Using
        Application.DoEvents()
    End Sub

    Private Sub 试题分析ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 试题分析ToolStripMenuItem.Click
        ' The analysis panel is moved onto the question panel's spot under the menu, and the two
        ' panels are swapped so only one is visible at a time.
        Panel2.Left = 1 : Panel2.Top = 24
        Panel1.Visible = False : Panel2.Visible = True
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' Swaps back to the question panel; Panel2's position is kept for the next time it is
        ' shown.
        Panel1.Visible = True : Panel2.Visible = False
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click

        Using conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER'")
            conn.Open()
            ' Saves the edited analysis text to the current chapter/number row, with parameters in
            ' SQL order.
            Dim Ciku As New OleDbCommand("Update 二级VFP章节 Set 分析 =? Where 章节=? and 题号=?", conn)
            Ciku.Parameters.AddWithValue("?", RichTextBox5.Text)
            Ciku.Parameters.AddWithValue("?", Trim(Label303.Text))
            Ciku.Parameters.AddWithValue("?", Label304.Text)

            Dim sjdr As OleDbDataReader = Ciku.ExecuteReader
            sjdr.Close() : conn.Close()
        End Using
        Application.DoEvents()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim StrPath As String
        If Process.GetProcessesByName("VFP6").Length > 0 Then
            MsgBox("请关闭正在打开的Visual FoxPro后操作！", vbExclamation, "提示信息")
            Exit Sub
        End If

        Button1.Enabled = True
        ' Adds one to the last three characters, as the previous button subtracts one. For
        ' example, "27660005" becomes "27660006".
        If Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) + 1 < 10 Then
            Label304.Text = Mid(Trim(Label304.Text), 1, Len(Trim(Label304.Text)) - 2) & Microsoft.VisualBasic.Right("0" & Trim(Str(Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) + 1)), 2)

        ElseIf Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) + 1 = 10 Then
            ' Reaching 10 (for example, "27660009" becomes "27660010") disables the next button.
            ' From 10 onward the sum is over 10, neither branch runs and the number stays the
            ' same.
            Label304.Text = Mid(Trim(Label304.Text), 1, Len(Trim(Label304.Text)) - 2) & Microsoft.VisualBasic.Right("0" & Trim(Str(Val(Mid(Trim(Label304.Text), Len(Trim(Label304.Text)) - 2)) + 1)), 2)
            Button2.Enabled = False
        End If
        ' As with the previous button, this VFP path stays if the query finds no row.
        LinkLabel1.Text = "练习文件夹C:\VFPLX\" & Label304.Text
        If Mid(LinkLabel1.Text, 15, 2) = "CX" Or Mid(LinkLabel1.Text, 15, 2) = "ZH" Then
            Button6.Visible = False
        Else
            Button6.Visible = True
        End If
        Using conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER'")
            conn.Open()
            Application.DoEvents()
            ' Loads the single row for the newly worked-out number. It is drawn with the same
            ' layout steps as Load.
            Dim Ciku As New OleDbCommand("select * from 二级VFP章节 Where 章节=? and 题号=?", conn)
            Ciku.Parameters.AddWithValue("?", Trim(Label303.Text))
            Ciku.Parameters.AddWithValue("?", Label304.Text)
            StrPath = Application.StartupPath & "\dat\vfpzj"   '图片所在的文件夹      
            Dim sjdr As OleDbDataReader = Ciku.ExecuteReader
            Application.DoEvents()
            Dim rowsRead As Integer = 0

            While sjdr.Read

                If rowsRead = 1 Then Exit Sub
                rowsRead = rowsRead + 1
                Label304.Text = sjdr("题号")
                If Label301.Text = "VFP" Then
                    LinkLabel1.Text = "练习文件夹C:\VFPLX\" & Label304.Text
                    If Mid(LinkLabel1.Text, 15, 2) = "CX" Or Mid(LinkLabel1.Text, 15, 2) = "ZH" Then
                        Button6.Visible = False
                    Else
                        Button6.Visible = True
                    End If
                ElseIf Label301.Text = "Access" Then
                    LinkLabel1.Text = "练习文件夹C:\ACLX\" & Label304.Text
                    Button6.Visible = True
                ElseIf Label301.Text = "VB" Then
                End If

                RichTextBox1.Text = IIf(IsDBNull(sjdr("内容1")), "", sjdr("内容1"))
                If Len(Trim(RichTextBox1.Text)) = 0 Then
                    RichTextBox1.Height = 70
                Else
                    RichTextBox1.Height = RichTextBox1.Lines.Length * 16
                End If
                If System.IO.File.Exists(StrPath & Label304.Text & "_11.jpg") Then
                    PictureBox1.Visible = True
                    PictureBox1.Top = RichTextBox1.Height + RichTextBox1.Top
                    PictureBox1.Width = 592 : PictureBox1.Height = 123
                    PictureBox1.Image = Image.FromFile(StrPath & Label304.Text & "_11.jpg")
                Else
                    PictureBox1.Top = RichTextBox1.Height + RichTextBox1.Top
                    PictureBox1.Height = 2
                End If

                RichTextBox2.Text = IIf(IsDBNull(sjdr("内容2")), "", sjdr("内容2"))
                If Len(Trim(RichTextBox2.Text)) = 0 Then
                    RichTextBox2.Height = 70
                Else
                    RichTextBox2.Height = RichTextBox2.Lines.Length * 16
                End If
                RichTextBox2.Top = PictureBox1.Height + PictureBox1.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_12.jpg") Then
                    PictureBox2.Visible = True
                    PictureBox2.Top = RichTextBox2.Height + RichTextBox2.Top
                    PictureBox2.Width = 592 : PictureBox2.Height = 123
                    PictureBox2.Image = Image.FromFile(StrPath & Label304.Text & "_12.jpg")
                Else
                    PictureBox2.Top = RichTextBox2.Height + RichTextBox2.Top
                    PictureBox2.Height = 2
                End If
                RichTextBox3.Text = IIf(IsDBNull(sjdr("内容3")), "", sjdr("内容3"))
                If Len(Trim(RichTextBox3.Text)) = 0 Then
                    RichTextBox3.Height = 70
                Else
                    RichTextBox3.Height = RichTextBox3.Lines.Length * 16
                End If
                RichTextBox3.Top = PictureBox2.Height + PictureBox2.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_13.jpg") Then
                    PictureBox3.Visible = True
                    PictureBox3.Top = RichTextBox3.Height + RichTextBox3.Top
                    PictureBox3.Width = 592 : PictureBox3.Height = 123
                    PictureBox3.Image = Image.FromFile(StrPath & Label304.Text & "_13.jpg")
                Else
                    PictureBox3.Top = RichTextBox3.Height + RichTextBox3.Top
                    PictureBox3.Height = 2
                End If
                RichTextBox4.Text = IIf(IsDBNull(sjdr("内容4")), "", sjdr("内容4"))
                If Len(Trim(RichTextBox4.Text)) = 0 Then
                    RichTextBox4.Height = 70
                Else
                    RichTextBox4.Height = RichTextBox4.Lines.Length * 16
                End If
                RichTextBox4.Top = PictureBox3.Height + PictureBox3.Top
                If System.IO.File.Exists(StrPath & Label304.Text & "_14.jpg") Then
                    PictureBox4.Visible = True
                    PictureBox4.Top = RichTextBox4.Height + RichTextBox4.Top
                    PictureBox4.Width = 592 : PictureBox4.Height = 123
                    PictureBox4.Image = Image.FromFile(StrPath & Label304.Text & "_14.jpg")
                Else
                    PictureBox4.Top = RichTextBox4.Height + RichTextBox4.Top
                    PictureBox4.Height = 1
                End If
                RichTextBox5.Text = IIf(IsDBNull(sjdr("分析")), "", sjdr("分析"))

            End While

            sjdr.Close()
            sjdr = Nothing
            conn.Close()
        End Using
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Strips the five-character prefix to get the folder path and opens it in Explorer. The
        ' path is quoted so it survives spaces.
        Shell("Explorer """ & Mid(LinkLabel1.Text, 6) & """", AppWinStyle.NormalFocus)
        Application.DoEvents()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' Grading is refused while VFP6 is running.
        If Process.GetProcessesByName("VFP6").Length > 0 Then
            MsgBox("请关闭正在打开的VFP6后操作！", vbExclamation, "提示信息")
            Exit Sub
        End If
        ' Overwrites (append = False) dat\yd.txt with the practice folder path, which is the
        ' grader's only input in this code.
        Dim sw As New StreamWriter(Application.StartupPath & "\dat\yd.txt", False)
        Application.DoEvents()
        sw.WriteLine(Mid(LinkLabel1.Text, 6))
        Application.DoEvents()
        sw.Flush()
        sw.Close() : sw = Nothing
        Application.DoEvents()
        Dim Myprocess As Process
        Dim startinfo As New ProcessStartInfo
        ' The grader is started from the dat folder next to the application.
        startinfo.FileName = Application.StartupPath & "\dat\YD_VFPPF.EXE"
        Myprocess = Process.Start(startinfo)
        ' Both waits block the UI thread until the grader exits, so the score file is read only
        ' after the grader has finished writing it.
        Myprocess.WaitForInputIdle()
        Myprocess.WaitForExit()
        ' The score file czdf.dat in the practice folder is decoded as GB2312 and shown as-is. If
        ' the file is absent, nothing is shown.
        If System.IO.File.Exists(Mid(LinkLabel1.Text, 6) & "\czdf.dat") Then
            MsgBox(My.Computer.FileSystem.ReadAllText(Mid(LinkLabel1.Text, 6) & "\czdf.dat", System.Text.Encoding.GetEncoding("gb2312")), MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' For the VFP subject only, closing is refused while VFP6 is running.
        If Label301.Text = "VFP" Then
            If Process.GetProcessesByName("VFP6").Length > 0 Then
                MsgBox("请关闭正在打开的VFP6后操作！", vbExclamation, "提示信息")
                Exit Sub
            End If
        End If
        ' Close raises FormClosed, which deletes C:\VFPLX and shows main.
        Me.Close()
    End Sub

    Private Sub 上机ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 上机ToolStripMenuItem.Click
        ' Overwrites Vfp98\config.fpw with a single line, which VFP6 reads as it starts.
        Dim sw As New StreamWriter(Application.StartupPath & "\Vfp98\config.fpw", False)
        Application.DoEvents()
        ' Trim is applied before the five-character prefix is cut off. The Default line sets VFP's
        ' default folder to the current question's practice folder.
        sw.WriteLine("Default=" & Mid(Trim(LinkLabel1.Text), 6))
        Application.DoEvents()
        sw.Flush()
        sw.Close() : sw = Nothing
        Application.DoEvents()
        ' VFP6 starts in a normal, focused window. Shell does not wait for it, so the
        ' form stays usable while it runs; the VFP6 checks in the other handlers guard against
        ' this.
        Shell("""" & Application.StartupPath & "\Vfp98\VFP6.EXE""", AppWinStyle.NormalFocus)
        Application.DoEvents()
    End Sub

End Class
