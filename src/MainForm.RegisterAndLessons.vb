' Submits, edits and prices the registration and brings up the lesson tree on the main form.
' Button8's caption drives a three-state flow: "确  定" inserts a new pending row once the user name
' is confirmed unused, "修  改" unlocks the fields, and "确定修改" updates the existing row. Each save
' writes to the remote MySQL table and then to the local Jet file, and an insert stores the new
' student ID and user name in Label38 and Label39 as keys for Button7 and Button9. ComboBox2 sets
' the price text in Label32, which Button8 parses into the amount. ToolStripButton4 shows the
' lesson tree and restores the lesson-set radio button from the local table, and AfterSelect feeds
' Label36 for the double-click handler.
Imports System.Data.OleDb
Imports System.Data.Odbc

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

  
    ''' <summary>
    ''' Fires on any change of the checked state, set or cleared, without testing Checked; it hides
    ''' the entry panel, shows Panel2 and puts focus in the user-name box TextBox1.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Panel3.Visible = False
        Panel2.Visible = True
        TextBox1.Focus()
    End Sub

   
    ''' <summary>
    ''' Moves Panel3 to Panel2's position before showing it, so the entry fields appear where the
    ''' login fields were. Button9 and Button7 check this button in code to bring the entry panel
    ''' up.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Panel3.Left = -3
        Panel3.Top = Panel2.Top
        Panel3.Visible = True
        Panel2.Visible = False
    End Sub
    
    ''' <summary>
    ''' The caption chooses the action: "修  改" unlocks fields, and any other caption validates,
    ''' confirms and then inserts ("确  定") or updates ("确定修改").
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim CMD As OdbcCommand
        Dim DR As OdbcDataReader
        Dim DR2 As OdbcDataReader
        Dim I, N, ID, Resp As Integer

        ' Any runtime error, such as a failed connection, jumps to l1, which re-enables the form
        ' and shows the network message.
        On Error GoTo l1
        ' Unlocks all entry fields and changes the captions, so the next click saves the edit and
        ' Button9 offers to cancel it.
        If Button8.Text = "修  改" Then
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            TextBox6.Enabled = True
            TextBox8.Enabled = True
            TextBox9.Enabled = True
            TextBox12.Enabled = True
            TextBox10.Enabled = True
            ComboBox2.Enabled = True
            Button8.Text = "确定修改"
            Button9.Text = "取消修改"
        Else
            ' Every field except the message box TextBox12 must be non-blank after trimming; one
            ' blank field stops the save with a message.
            If (Len(Trim(TextBox3.Text)) = 0) Or (Len(Trim(TextBox4.Text)) = 0) Or (Len(Trim(TextBox5.Text)) = 0) Or (Len(Trim(TextBox6.Text)) = 0) Or (Len(Trim(TextBox8.Text)) = 0) Or (Len(Trim(TextBox10.Text)) = 0) Or (Len(Trim(TextBox9.Text)) = 0) Or (Len(Trim(ComboBox2.Text)) = 0) Then
                MsgBox("您输入的信息不完整，请输入后确定！", MsgBoxStyle.Exclamation, "提示信息")
            Else
                ' TextBox6 and TextBox5 are the password and its confirmation; they must match
                ' after trimming.
                If Trim(TextBox6.Text) <> Trim(TextBox5.Text) Then
                    MsgBox("两次输入的密码不一致，请重新输入！", MsgBoxStyle.Exclamation, "提示信息")
                Else
                    ' Two Yes/No prompts; answering No to either leaves with nothing sent and the
                    ' form still enabled.
                    Resp = MsgBox("● 因为本软件验证后只能在您提交信息的计算机使用，" & vbCrLf & vbCrLf & "   所以你确认是在这台计算机上学习使用吗？", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "重要提示")
                    If Resp = MsgBoxResult.Yes Then
                        Resp = MsgBox("你确认添加的数据信息正确并提交使用权限请求吗？", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "提示信息")
                        If Resp = MsgBoxResult.Yes Then
                            I = 0
                            Me.Enabled = False
                            GroupBox3.Text = ""
                            Button6.Visible = False
                            Button5.Visible = False
                            Label5.Text = "正在传输数据中，请等待 ……"
                            GroupBox3.Left = 120
                            GroupBox3.Top = 100
                            GroupBox3.Visible = True
                            Application.DoEvents()
                            ' One server connection serves both the insert and the update path;
                            ' the wait box stays up until the Using block ends.
                            Using Cn As New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=server.example;database=ydxxwz;uid=root;pwd=<password>")
                                Cn.Open()
                                Application.DoEvents()
                                N = 0
                                ' Insert path. Its caption is set by Button9's delete branch, and
                                ' the code here never sets it.
                                If Button8.Text = "确  定" Then
                                    ' Counts all rows with the trimmed user name. Any match sets I
                                    ' = 1, and the duplicate message is shown only after the
                                    ' connection closes.
                                    CMD = New OdbcCommand("select * from dgqk where 用户名称=?", Cn)
                                    CMD.Parameters.AddWithValue("@p1", Trim(TextBox4.Text))
                                    DR = CMD.ExecuteReader()
                                    Application.DoEvents()
                                    While DR.Read
                                        N = N + 1
                                    End While
                                    If N > 0 Then
                                        I = 1
                                    Else
                                        ' The new student ID is the row count plus one; with 57
                                        ' rows the ID is 58.
                                        CMD = New OdbcCommand("Select count(*) As XHS  From dgqk", Cn)
                                        DR2 = CMD.ExecuteReader
                                        Application.DoEvents()
                                        ID = 0
                                        While DR2.Read
                                            ID = DR2!XHS + 1
                                        End While
                                        DR2.Close()
                                        DR2 = Nothing
                                        ' The Insert lists values by position, so they must follow
                                        ' the table's column order. ODBC placeholders bind by
                                        ' position, so the AddWithValue calls must stay in the
                                        ' order of the "?" marks, whatever names they carry. The
                                        ' amount comes from Label32: "（40元）" loses "元）" and "（" to
                                        ' leave "40", and Val gives 40 (0 if no number remains).
                                        ' The fixed tail sets the state to "待审核" (pending).
                                        CMD = New OdbcCommand("Insert Into dgqk Values(" & ID & ",?,?,?,?,?,?,'二级VFP',?,'',?,?,?,'" & Now.ToString("yyyy年MM月dd日 HH:mm") & "'," & Val(Replace(Replace(Label32.Text, "元）", ""), "（", "")) & ",0,'待审核','',1,'','否')", Cn)
                                        CMD.Parameters.AddWithValue("@p1", Trim(TextBox4.Text))
                                        CMD.Parameters.AddWithValue("@p2", Trim(TextBox6.Text))
                                        CMD.Parameters.AddWithValue("@p3", Trim(TextBox3.Text))
                                        CMD.Parameters.AddWithValue("@p4", Trim(TextBox8.Text) & "@qq.com")
                                        CMD.Parameters.AddWithValue("@p5", Trim(TextBox10.Text))
                                        CMD.Parameters.AddWithValue("@p6", Trim(ComboBox2.Text))
                                        CMD.Parameters.AddWithValue("@p7", Trim(TextBox7.Text))
                                        CMD.Parameters.AddWithValue("@p8", Trim(RichTextBox1.Text))
                                        CMD.Parameters.AddWithValue("@p9", Trim(TextBox9.Text))
                                        CMD.Parameters.AddWithValue("@p10", Trim(TextBox12.Text))
                                        ' ExecuteReader runs the Insert; the reader is closed at
                                        ' once because no rows come back.
                                        DR2 = CMD.ExecuteReader()
                                        Application.DoEvents()
                                        DR2.Close()
                                        DR2 = Nothing

                                        ' This local Update has no Where clause, so every row of
                                        ' the local dgqk table receives the new ID, name, content,
                                        ' empty code, date and pending state.
                                        Using Cn_Loc As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath + "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<password>'")
                                            Dim CMD_Loc As OleDbCommand
                                            Dim DR_Loc As OleDbDataReader
                                            Cn_Loc.Open()
                                            CMD_Loc = New OleDbCommand("Update dgqk Set 学员ID=" & ID & ",用户名称=?,订购内容=?,科目类别='二级VFP',注册码='',订购日期='" & Now.ToString("yyyy年MM月dd日 HH:mm") & "',当前状态='待审核'", Cn_Loc)
                                            CMD_Loc.Parameters.AddWithValue("@p1", Trim(TextBox4.Text))
                                            CMD_Loc.Parameters.AddWithValue("@p2", Trim(ComboBox2.Text))
                                            DR_Loc = CMD_Loc.ExecuteReader()
                                            DR_Loc.Close()
                                            DR_Loc = Nothing
                                            Cn_Loc.Close()
                                        End Using

                                        ' Stores the keys that Button9 and Button7 use, then locks
                                        ' the panel into the same pending state that Button7 shows
                                        ' for an unreviewed row.
                                        Label38.Text = ID
                                        Label39.Text = Trim(TextBox4.Text)
                                        Label37.Visible = True
                                        RadioButton1.Visible = False
                                        RadioButton2.Visible = False
                                        Panel2.Visible = False
                                        Panel3.Visible = True
                                        TextBox3.Enabled = False
                                        TextBox4.Enabled = False
                                        TextBox5.Enabled = False
                                        TextBox6.Enabled = False
                                        Button9.Visible = True
                                        TextBox8.Enabled = False
                                        TextBox9.Enabled = False
                                        TextBox12.Enabled = False
                                        TextBox10.Enabled = False
                                        ComboBox2.Enabled = False
                                        Button8.Text = "修  改"
                                        Button9.Text = "删  除"
                                        LinkLabel3.Width = 125
                                        LinkLabel3.Text = "◇等待审核注册中◇"
                                        MsgBox("您已完成注册信息提交，请等待为您审核并放开本机使用及在线学习(可用手机)权限！" & vbCrLf & vbCrLf & "请记住您的用户名和密码。", MsgBoxStyle.Exclamation, "提示信息")
                                    End If
                                    ' The reader from the user-name check is closed here on both
                                    ' outcomes, duplicate or inserted.
                                    DR.Close()
                                    DR = Nothing
                                ElseIf Button8.Text = "确定修改" Then
                                    ' The Where clause matches the old name in Label39 and the ID
                                    ' in Label38, so a changed user name is written over the row
                                    ' that was loaded. Unlike the insert, the subject comes from
                                    ' ComboBox1. Twelve placeholders are bound in order, the last
                                    ' being the old name.
                                    CMD = New OdbcCommand("Update dgqk Set 用户名称=?,密码=?,所在城市=?,QQ邮箱=?,联系电话=?,订购内容=?,科目类别=?,激活号=?,本机信息=?,订单号=?,留言=?,订购日期='" & Now.ToString("yyyy年MM月dd日 HH:mm") & "',应付金额=" & Val(Replace(Replace(Label32.Text, "元）", ""), "（", "")) & " Where 用户名称=? AND 学员ID=" & Label38.Text, Cn)
                                    CMD.Parameters.AddWithValue("@p1", Trim(TextBox4.Text))
                                    CMD.Parameters.AddWithValue("@p2", Trim(TextBox6.Text))
                                    CMD.Parameters.AddWithValue("@p3", Trim(TextBox3.Text))
                                    CMD.Parameters.AddWithValue("@p4", Trim(TextBox8.Text) & "@qq.com")
                                    CMD.Parameters.AddWithValue("@p5", Trim(TextBox10.Text))
                                    CMD.Parameters.AddWithValue("@p6", Trim(ComboBox2.Text))
                                    CMD.Parameters.AddWithValue("@p7", Trim(ComboBox1.Text))
                                    CMD.Parameters.AddWithValue("@p8", Trim(TextBox7.Text))
                                    CMD.Parameters.AddWithValue("@p9", Trim(RichTextBox1.Text))
                                    CMD.Parameters.AddWithValue("@p10", Trim(TextBox9.Text))
                                    CMD.Parameters.AddWithValue("@p11", Trim(TextBox12.Text))
                                    CMD.Parameters.AddWithValue("@p12", Label39.Text)
                                    DR = CMD.ExecuteReader()
                                    Application.DoEvents()

                                    ' Applies the same name, content, subject and date change to
                                    ' the local row with the same key.
                                    Using Cn_Loc As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath + "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<password>'")
                                        Dim CMD_Loc As OleDbCommand
                                        Dim DR_Loc As OleDbDataReader
                                        Cn_Loc.Open()
                                        CMD_Loc = New OleDbCommand("Update dgqk Set 用户名称=?,订购内容=?,科目类别=?,订购日期='" & Now.ToString("yyyy年MM月dd日 HH:mm") & "' Where 用户名称=? AND 学员ID=" & Label38.Text, Cn_Loc)
                                        CMD_Loc.Parameters.AddWithValue("@p1", Trim(TextBox4.Text))
                                        CMD_Loc.Parameters.AddWithValue("@p2", Trim(ComboBox2.Text))
                                        CMD_Loc.Parameters.AddWithValue("@p3", Trim(ComboBox1.Text))
                                        CMD_Loc.Parameters.AddWithValue("@p4", Label39.Text)
                                        DR_Loc = CMD_Loc.ExecuteReader()
                                        DR_Loc.Close()
                                        DR_Loc = Nothing
                                        Cn_Loc.Close()
                                    End Using

                                    ' Label39 takes the new name, so later reloads and deletes by
                                    ' Button9 find the renamed row; Label2 shows it.
                                    Label39.Text = Trim(TextBox4.Text)
                                    Label2.Text = "用户名称：" & Trim(TextBox4.Text)
                                    TextBox3.Enabled = False
                                    TextBox4.Enabled = False
                                    TextBox5.Enabled = False
                                    TextBox6.Enabled = False
                                    Button9.Visible = True
                                    TextBox8.Enabled = False
                                    TextBox9.Enabled = False
                                    TextBox12.Enabled = False
                                    TextBox10.Enabled = False
                                    ComboBox2.Enabled = False
                                    Button8.Text = "修  改"
                                    Button9.Text = "删  除"
                                    MsgBox("您已完成修改的注册信息提交，请等待为您审核并放开本机使用及在线学习(可用手机)权限！" & vbCrLf & vbCrLf & "请记住您的用户名和密码。", MsgBoxStyle.Exclamation, "提示信息")
                                End If
                                ' The connection is closed before the duplicate message, so the
                                ' server is released while the dialog is open.
                                Cn.Close()
                            End Using
                            If I = 1 Then
                                MsgBox("您输入的这个用户名已被注册，请换一个用户名后操作！", MsgBoxStyle.Exclamation, "提示信息")
                                TextBox4.Focus()
                            End If
                            GroupBox3.Visible = False
                            Me.Enabled = True
                        End If
                    End If
                End If
            End If
        End If
        Exit Sub
' Error exit for everything after On Error, including failures inside the Using blocks.
l1:
        Me.Enabled = True
        GroupBox3.Visible = False
        MsgBox("●此项需要连接网络使用，有两种情况不能确认操作：" & vbCrLf & vbCrLf & "1、您当前没有连接网络；" & vbCrLf & _
        "2、启明服务器临时维护(正常不超过一个工作日恢复)。" & vbCrLf & vbCrLf & " 启明软件业务QQ：10000000     电话：13800000000", MsgBoxStyle.Exclamation, "提示信息")
     
    End Sub


    ''' <summary>
    ''' Shows the lesson tree in GroupBox1 in place of ListView1, restores the lesson-set radio
    ''' button from the local table, and rebuilds the tree.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Enabled = False
        ComboBox1.Enabled = True
        LinkLabel3.Enabled = True
        GroupBox4.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        ' If RadioButton3 was not already checked, this fires RadioButton3_CheckedChanged, which
        ' sets 课堂 to 1 in the local table and builds the tree before the read below. That handler
        ' also re-enables the form.
        RadioButton3.Checked = True
        RadioButton3.Visible = False
        RadioButton4.Visible = False
        GroupBox1.Left = 2
        GroupBox1.Top = 26
        GroupBox1.Visible = True
        TreeView1.Left = ListView1.Left
        TreeView1.Top = ListView1.Top
        TreeView1.Visible = True
        Label3.Text = "  启 明 视 频 课 堂  "
        Label36.Text = ""
        Using Cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath + "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<password>'")
            Dim CMD As OleDbCommand
            Dim DR As OleDbDataReader

            Cn.Open()
            Application.DoEvents()
            ' Only the first distinct value is read. A value of 2 checks RadioButton4, and
            ' anything else checks RadioButton3. Trim makes a string, which is then compared with
            ' the number 2.
            CMD = New OleDbCommand("Select Distinct 课堂 From 默认科目", Cn)
            DR = CMD.ExecuteReader()
            Application.DoEvents()
            Application.DoEvents()
            While DR.Read()
                If Trim(DR!课堂) = 2 Then
                    RadioButton4.Checked = True
                Else
                    RadioButton3.Checked = True
                End If
                Application.DoEvents()
                Exit While
            End While
            DR.Close()
            DR = Nothing
            Application.DoEvents()
            Cn.Close()
        End Using
        Application.DoEvents()

        ' The tree is cleared and rebuilt here whichever radio button was checked, so it always
        ' ends with this lesson list, the same one RadioButton3's handler builds.
        TreeView1.Nodes.Clear()
        GroupBox1.Left = 2
        GroupBox1.Top = 26
        GroupBox1.Visible = True
        TreeView1.Left = ListView1.Left
        TreeView1.Top = ListView1.Top
        ListView1.Visible = False
        TreeView1.Visible = True
        Label3.Text = "  启 明 视 频 课 堂  "

        ' Node key equals node text, with image 0 for parts and 1 for lessons. The double-click
        ' handler takes the lesson number and archive name from the start of this text, so
        ' renaming a lesson changes which archive is unpacked.
        TreeView1.Nodes.Add("第一部分 Visual FoxPro安装及基本操作", "第一部分 Visual FoxPro安装及基本操作", 0)
        TreeView1.Nodes(0).Nodes.Add("第01课 初识Visual FoxPro 6.0", "第01课 初识Visual FoxPro 6.0", 1)
        TreeView1.Nodes.Add("第二部分 Visual FoxPro数据库及其操作", "第二部分 Visual FoxPro数据库及其操作", 0)
        TreeView1.Nodes(1).Nodes.Add("第02课 2.1 Visual FoxPro数据库及其建立", "第02课 2.1 Visual FoxPro数据库及其建立", 1)
        TreeView1.Nodes(1).Nodes.Add("第03课 2.2 建立数据库表", "第03课 2.2 建立数据库表", 1)
        TreeView1.Nodes(1).Nodes.Add("第04课 2.3 表的基本操作", "第04课 2.3 表的基本操作", 1)
        TreeView1.Nodes(1).Nodes.Add("第05课 2.4 索引", "第05课 2.4 索引", 1)
        TreeView1.Nodes(1).Nodes.Add("第06课 2.5 数据完整性", "第06课 2.5 数据完整性", 1)
        TreeView1.Nodes(1).Nodes.Add("第07课 2.6 自由表", "第07课 2.6 自由表", 1)
        TreeView1.Nodes(1).Nodes.Add("第08课 2.7 多个表同时使用", "第08课 2.7 多个表同时使用", 1)

        TreeView1.Nodes.Add("第三部分 Visual FoxPro数据库基础", "第三部分 Visual FoxPro数据库基础", 0)
        TreeView1.Nodes(2).Nodes.Add("第09课 3.1数据库基础知识", "第09课 3.1数据库基础知识", 1)
        TreeView1.Nodes(2).Nodes.Add("第10课 3.2关系数据库", "第10课 3.2关系数据库", 1)
        TreeView1.Nodes(2).Nodes.Add("第11课 3.3数据库设计基础", "第11课 3.3数据库设计基础", 1)

        TreeView1.Nodes.Add("第四部分 数据与数据运算", "第四部分 数据与数据运算", 0)
        TreeView1.Nodes(3).Nodes.Add("第12课 4.1常量与变量(4.1.1 常量)", "第12课 4.1常量与变量(4.1.1 常量)", 1)
        TreeView1.Nodes(3).Nodes.Add("第13课 4.1.2变量", "第13课 4.1.2变量", 1)
        TreeView1.Nodes(3).Nodes.Add("第14课 4.2表达式", "第14课 4.2表达式", 1)
        TreeView1.Nodes(3).Nodes.Add("第15课 4.3常用函数(数值、字符函数)", "第15课 4.3常用函数(数值、字符函数)", 1)
        TreeView1.Nodes(3).Nodes.Add("第16课 4.3常用函数(日期和时间、数据类型转换和测试函数)", "第16课 4.3常用函数(日期和时间、数据类型转换和测试函数)", 1)

        TreeView1.Nodes.Add("第五部分 关系数据库标准语言SQL", "第五部分 关系数据库标准语言SQL", 0)
        TreeView1.Nodes(4).Nodes.Add("第17课 5.1 SQL概述—5.2.1 简单查询", "第17课 5.1 SQL概述—5.2.1 简单查询", 1)
        TreeView1.Nodes(4).Nodes.Add("第18课 5.2.2 简单的连接查询—5.2.5 排序", "第18课 5.2.2 简单的连接查询—5.2.5 排序", 1)
        TreeView1.Nodes(4).Nodes.Add("第19课 5.2.6 简单的计算查询—5.2.8 利用空值查询", "第19课 5.2.6 简单的计算查询—5.2.8 利用空值查询", 1)
        TreeView1.Nodes(4).Nodes.Add("第20课 5.2.9 别名与自连接查询—5.2.11 用量词和谓词的查询", "第20课 5.2.9 别名与自连接查询—5.2.11 用量词和谓词的查询", 1)
        TreeView1.Nodes(4).Nodes.Add("第21课 5.2.12 超连接查询—5.2.14 SQL SELECT几个特殊选项", "第21课 5.2.12 超连接查询—5.2.14 SQL SELECT几个特殊选项", 1)
        TreeView1.Nodes(4).Nodes.Add("第22课 SQL SELECT上机题实战讲解", "第22课 SQL SELECT上机题实战讲解", 1)
        TreeView1.Nodes(4).Nodes.Add("第23课 5.3 操作功能", "第23课 5.3 操作功能", 1)
        TreeView1.Nodes(4).Nodes.Add("第24课 5.4 定义功能", "第24课 5.4 定义功能", 1)

        TreeView1.Nodes.Add("第六部分 查询与视图", "第六部分 查询与视图", 0)
        TreeView1.Nodes(5).Nodes.Add("第25课 6.1 查询", "第25课 6.1 查询", 1)
        TreeView1.Nodes(5).Nodes.Add("第26课 6.2 视图", "第26课 6.2 视图", 1)

        TreeView1.Nodes.Add("第七部分 Visual FoxPro程序设计基础", "第七部分 Visual FoxPro程序设计基础", 0)
        TreeView1.Nodes(6).Nodes.Add("第27课 7.4.1 程序的概念—7.4.2 程序文件的建立与执行—7.4.3 简单的输入/输出命令", "第27课 7.4.1 程序的概念—7.4.2 程序文件的建立与执行—7.4.3 简单的输入/输出命令", 1)
        TreeView1.Nodes(6).Nodes.Add("第28课 7.5.1 选择结构", "第28课 7.5.1 选择结构", 1)
        TreeView1.Nodes(6).Nodes.Add("第29课 7.5.2 循环结构(DO WHILE|FOR|SCAN循环)", "第29课 7.5.2 循环结构(DO WHILE|FOR|SCAN循环)", 1)
        TreeView1.Nodes(6).Nodes.Add("第30课 7.6 多模块程序设计", "第30课 7.6 多模块程序设计", 1)

        TreeView1.Nodes.Add("第八部分 表单设计与应用", "第八部分 表单设计与应用", 0)
        TreeView1.Nodes(7).Nodes.Add("第31课 8.1 面向对象的概念—8.2 Visual FoxPro基类简介", "第31课 8.1 面向对象的概念—8.2 Visual FoxPro基类简介", 1)
        TreeView1.Nodes(7).Nodes.Add("第32课 8.3 创建与运行表单", "第32课 8.3 创建与运行表单", 1)
        TreeView1.Nodes(7).Nodes.Add("第33课 8.4 表单设计器—8.5 表单属性和方法", "第33课 8.4 表单设计器—8.5 表单属性和方法", 1)
        TreeView1.Nodes(7).Nodes.Add("第34课 8.6 基本控件(标签|命令按钮|文本框|编辑框)", "第34课 8.6 基本控件(标签|命令按钮|文本框|编辑框)", 1)
        TreeView1.Nodes(7).Nodes.Add("第35课 8.6 基本控件(复选框|列表框|组合框)—8.7 容器型控件(命令组|选项组|表格|页框)", "第35课 8.6 基本控件(复选框|列表框|组合框)—8.7 容器型控件(命令组|选项组|表格|页框)", 1)
        TreeView1.Nodes(7).Nodes.Add("第36课 8.8 自定义类", "第36课 8.8 自定义类", 1)

        TreeView1.Nodes.Add("第九部分 菜单设计与应用", "第九部分 菜单设计与应用", 0)
        TreeView1.Nodes(8).Nodes.Add("第37课 9.1 VF系统菜单—9.2 下拉式菜单", "第37课 9.1 VF系统菜单—9.2 下拉式菜单", 1)
        TreeView1.Nodes(8).Nodes.Add("第38课 9.2.3 为顶层表单添加菜单—9.3 快捷菜单设计", "第38课 9.2.3 为顶层表单添加菜单—9.3 快捷菜单设计", 1)

        TreeView1.Nodes.Add("第十部分 报表的设计与应用", "第十部分 报表的设计与应用", 0)
        TreeView1.Nodes(9).Nodes.Add("第39课 10.1 创建报表—10.2 设计报表—10.3 数据分组和多栏报表", "第39课 10.1 创建报表—10.2 设计报表—10.3 数据分组和多栏报表", 1)

        TreeView1.Nodes.Add("第十一部分 应用程序的开发和生成(自学了解)", "第十一部分 应用程序的开发和生成(自学了解)", 0)
        TreeView1.Nodes(10).Nodes.Add("第40课 11.1 应用程序项目综合实践", "第40课 11.1 应用程序项目综合实践", 1)
        TreeView1.Nodes(10).Nodes.Add("第41课 11.2 使用应用程序生成器", "第41课 11.2 使用应用程序生成器", 1)

        ' Only the first part is expanded; the form is re-enabled after the tree is complete.
        TreeView1.Nodes(0).Expand()
        Me.Enabled = True

    End Sub


    ''' <summary>
    ''' Sets the price text from the chosen product: lessons with simulation cost 40, simulation
    ''' only costs 20. Any other text leaves Label32 unchanged, and Button8 parses whatever it holds
    ''' into the amount.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text = "二级MS OFFICE课堂及模拟" Or ComboBox2.Text = "二级VFP课堂及模拟" Or ComboBox2.Text = "二级Access课堂及模拟" Or ComboBox2.Text = "二级VB课堂及模拟" Then
            Label32.Text = "（40元）"
        ElseIf ComboBox2.Text = "二级MS OFFICE模拟" Or ComboBox2.Text = "二级VFP模拟" Or ComboBox2.Text = "二级Access模拟" Or ComboBox2.Text = "二级VB模拟" Then
            Label32.Text = "（20元）"
        End If
    End Sub


    ''' <summary>
    ''' Opens the shop page in Internet Explorer; any error, for example if the browser cannot
    ''' start, jumps to l1, which does nothing.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error GoTo l1
        Shell("iexplore.exe http://shop.example/item.htm", AppWinStyle.MaximizedFocus)
        Exit Sub
l1:

    End Sub

   
    ''' <summary>
    ''' Records the text of any selected node, part or lesson; the double-click handler rejects
    ''' parts by checking for a parent.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Label36.Text = TreeView1.SelectedNode.Text
    End Sub
End Class
