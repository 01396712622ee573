' Drives the main window of the exam practice tool. Three toolbar handlers reuse one list view for
' written-exam chapters, hands-on chapters and mock exams; each first resets the same panels, so
' that of the panels it touches only the list and the notice box stay shown. The load handler
' fixes the window size, shows a wait message while the form is disabled, puts one entry in each
' combo box and starts a timer. On close, RecurseTree deletes the working folder depth first, and
' any error it raises is swallowed so closing carries on.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' Deletes CurrPath and everything under it, depth first. It clears each file's attributes
    ''' before Kill, recurses into each subfolder, and removes CurrPath itself only after its
    ''' listing comes back empty.
    ''' </summary>
    Sub RecurseTree(ByVal CurrPath As String)
        Dim FileName As String
        Dim DirName As String
        Dim Attr As Integer

        ' The trailing backslash makes Dir list the folder's contents rather than match the
        ' folder's own name.
        DirName = CurrPath & "\"

        '检索文件夹中的所有文件和子文件夹
        FileName = Dir(DirName, FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Volume Or FileAttribute.Directory)

        ' Dir signals the end of the listing with an empty string. For an empty or missing folder,
        ' the loop body never runs.
        Do While FileName <> ""

            ' Skipping "." and ".." keeps the recursion from re-entering the current folder or
            ' climbing to its parent.
            If FileName <> "." And FileName <> ".." Then

                Attr = GetAttr(DirName & FileName)

                ' The attribute test is true whenever the Directory bit is set. A folder with Attr
                ' 16 gives 16 And 16 = 16, so it recurses; a read-only file with Attr 1 gives 0,
                ' so it takes the delete branch.
                If (Attr And FileAttribute.Directory) Then
                    '子文件夹需要递归检索
                    Call RecurseTree(DirName & FileName)
                    ' Dir keeps one shared listing, and the recursive call replaces it, so a bare
                    ' Dir() here would not continue this folder. The listing restarts from the top
                    ' instead. The subfolder just removed no longer appears, so the restart moves
                    ' forward.
                    FileName = Dir(DirName, FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Volume Or FileAttribute.Directory)
                Else
                    '删除文件
                    SetAttr(DirName & FileName, FileAttribute.Normal)
                    ' SetAttr to Normal first clears read-only, hidden and system flags so that
                    ' Kill can delete the file.
                    Kill(DirName & FileName)
                    ' After a file is deleted, the listing of this folder is still current, so
                    ' Dir() continues from where it was.
                    FileName = Dir()

                End If
            Else
                FileName = Dir()
            End If

            ' Lets the window process pending messages between entries, so a large tree does not
            ' freeze the UI.
            My.Application.DoEvents()   '进行下一轮检索

        Loop

        '如果文件夹中的内容为空，则删除文件夹
        SetAttr(CurrPath, FileAttribute.Normal)
        ' If anything is left in the folder, RmDir raises an error, which travels up to the
        ' caller.
        RmDir(CurrPath)

    End Sub
    ''' <summary>
    ''' Shows the mock-exam list: it resets the panels, then adds 79 numbered items, from question 1
    ''' to question 79, each with image index 4.
    ''' </summary>
    Private Sub ToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.Click
        GroupBox1.Left = 2
        GroupBox1.Top = 26
        Label36.Text = ""
        ComboBox1.Enabled = True
        LinkLabel3.Enabled = True
        RadioButton3.Visible = False
        RadioButton4.Visible = False
        ListView1.Visible = True    '显示列表
        TreeView1.Visible = False    '隐藏树状列表
        GroupBox4.Visible = False    '隐藏音频工具
        LinkLabel3.Enabled = True
        ComboBox2.Enabled = True
        GroupBox1.Visible = True    '显示论坛提示
        GroupBox2.Visible = False    '隐藏查找工具
        GroupBox3.visible = FALSE
        LinkLabel1.Visible = True    '显示查找按钮
        Label3.Text = "  考 试 模 拟 题 选 择  "
        ListView1.Items.Clear()
        ExamMenuForm.Label12.Text = "VFP"
        For i = 1 To 79
            ListView1.Items.Add("第" & i & "题", 4)
        Next i
    End Sub

    ''' <summary>
    ''' If C:\VFPKT does not exist, Dir returns an empty string and SetAttr raises an error. On
    ''' Error jumps to the label, so the close finishes without a message.
    ''' </summary>
    Private Sub main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error GoTo a
        RecurseTree("C:\VFPKT")
        My.Application.DoEvents()
a:
    End Sub

    ''' <summary>
    ''' Sets a fixed size and disables the form, then shows GroupBox3 at (120, 100) with a wait
    ''' message. DoEvents paints it before the combo boxes are filled.
    ''' </summary>
    Private Sub main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 734
        Me.Height = 426
        Me.Enabled = False
        LinkLabel3.Text = ""
        GroupBox3.Text = ""
        Button6.Visible = False
        Button5.Visible = False
        LinkLabel3.Visible = False
        Label2.Visible = False
        Label5.Text = "正在提取数据中，请等待 ……"
        GroupBox3.Left = 120
        GroupBox3.Top = 100
        GroupBox3.Visible = True
        My.Application.DoEvents()
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("二级VFP")
        ExamMenuForm.Label12.Text = "VFP"
        ComboBox2.Items.Clear()
        ComboBox2.Items.Add("二级VFP课堂及模拟")
        Label32.Text = "（40元）"
        ComboBox1.Enabled = True
        ComboBox2.Enabled = True
        Me.Text = "易达全国计算机等级考试二级VFP操作 2015.01版  课堂及模拟"
        ComboBox1.Text = "二级VFP"
        LinkLabel3.Visible = False
        ' Timer1 starts with a 50 ms interval. The form is left disabled when this handler
        ' returns.
        Timer1.Enabled = True
        Timer1.Interval = 50
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Opens the help file through its shell file association, using a path built from the
        ' executable's own folder.
        System.Diagnostics.Process.Start(Application.StartupPath + "\Help\软件帮助.chm")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        GroupBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the written-exam chapter list: the same panel reset as the other toolbar handlers,
    ''' then nine chapters with image index 8.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        RadioButton3.Visible = False
        RadioButton4.Visible = False
        GroupBox1.Left = 2
        GroupBox1.Top = 26
        ComboBox1.Enabled = True
        LinkLabel3.Enabled = True
        ListView1.Visible = True    '显示列表
        TreeView1.Visible = False    '隐藏树状列表
        GroupBox4.Visible = False    '隐藏音频工具
        LinkLabel3.Enabled = True
        ComboBox2.Enabled = True
        GroupBox2.Visible = False    '隐藏查找工具
        GroupBox1.Visible = True    '显示论坛提示
        GroupBox3.visible = FALSE
        LinkLabel1.Visible = True    '显示查找按钮
        Label3.Text = "  笔 试 题 章 节 选 择  "
        ListView1.Items.Clear()
        ExamMenuForm.Label12.Text = "VFP"
        ListView1.Items.Add("第1章 VFP 数据库基础", 8)
        ListView1.Items.Add("第2章 VFP 程序设计基础", 8)
        ListView1.Items.Add("第3章 数据库及其操作", 8)
        ListView1.Items.Add("第4章 关系数据库标准语言SQL", 8)
        ListView1.Items.Add("第5章 查询与视图", 8)
        ListView1.Items.Add("第6章 表单设计与应用", 8)
        ListView1.Items.Add("第7章 菜单设计与应用", 8)
        ListView1.Items.Add("第8章 报表的设计和应用", 8)
        ListView1.Items.Add("第9章 应用程序的开发和生成", 8)
    End Sub

    ''' <summary>
    ''' Shows the hands-on chapter list: eight entries with image index 1. Unlike the written-exam
    ''' list, this one also clears Label36.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        RadioButton3.Visible = False
        RadioButton4.Visible = False
        GroupBox1.Left = 2
        GroupBox1.Top = 26
        Label36.Text = ""
        ComboBox1.Enabled = True
        LinkLabel3.Enabled = True
        ListView1.Visible = True    '显示列表
        TreeView1.Visible = False    '隐藏树状列表
        GroupBox1.Visible = True    '显示论坛提示
        GroupBox4.Visible = False    '隐藏音频工具
        LinkLabel3.Enabled = True
        ComboBox2.Enabled = True
        GroupBox2.Visible = False    '隐藏查找工具
        GroupBox3.visible = FALSE
        LinkLabel1.Visible = True    '显示查找按钮
        Label3.Text = "  上 机 题 章 节 选 择  "
        ListView1.Items.Clear()
        ExamMenuForm.Label12.Text = "VFP"
        ListView1.Items.Add("第3章 数据库及其操作", 1)
        ListView1.Items.Add("第4章 关系数据库标准语言SQL", 1)
        ListView1.Items.Add("第5章 查询与视图", 1)
        ListView1.Items.Add("第6章 表单设计与应用", 1)
        ListView1.Items.Add("第7章 菜单设计与应用", 1)
        ListView1.Items.Add("第8章 报表的设计和应用", 1)
        ListView1.Items.Add("VFP程序设计基础", 1)
        ListView1.Items.Add("综合上机题", 1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GroupBox1.Visible = False
        ' Only a failure to start Explorer reaches the label. Exit Sub stops the success path from
        ' falling through into the message.
        On Error GoTo a
        Shell("Explorer.exe http://study.example", AppWinStyle.MinimizedFocus)
        Exit Sub
a:
        MsgBox("易达学习网维护中，请换个时间段进入试下！", MsgBoxStyle.Exclamation, "提示信息")
    End Sub

    ''' <summary>
    ''' Brings back the link that opens the search tools and hides the search panel again.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        LinkLabel1.Visible = True
        GroupBox2.Visible = False
    End Sub
End Class
