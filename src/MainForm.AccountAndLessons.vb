' Runs the account check, the pending-registration panel and the lesson player for the main form.
' Button7 looks up the order row on the remote MySQL server by subject, user name and password. It
' then compares that row's registration code with Label34 and its activation number with TextBox7
' to report full access, a machine mismatch or a pending review. Label39 and Label38 hold the user
' name and student ID that Button7 (or Button8) found, and Button9 uses them as keys to reload or
' delete the row on the server and in the local Jet file. RadioButton3 resets the local lesson set
' and rebuilds the lesson tree, and double-clicking a lesson unpacks its archive and opens it in
' the player.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Threading

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Password box read by Button7; it must be non-blank after trimming before any lookup runs.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Activation number for this machine; Button7 compares it with the stored value, and Button8
    ''' writes it into new and edited rows.
    ''' </summary>
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Button9's caption selects the action. "取消修改" (cancel edit), set by Button8 when editing
    ''' starts, reloads the saved row and locks the fields. "删  除" (delete), set after a lookup or
    ''' save, removes the pending row after two confirmations. Any other caption does nothing.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim Result As Integer
        If Button9.Text = "取消修改" Then
            ' Disables the form and shows GroupBox3 as a wait box; DoEvents lets it paint before
            ' the blocking database calls that follow.
            Me.Enabled = False
            GroupBox3.Text = ""
            Button6.Visible = False : Button5.Visible = False
            Label5.Text = "提交注册信息恢复中，请等待 ……"
            GroupBox3.Left = 120 : GroupBox3.Top = 100 : GroupBox3.Visible = True
            My.Application.DoEvents()

            Using cn As New OdbcConnection( _
                    "Driver={MySQL ODBC 5.1 Driver};Server=exam-server.example;database=examdb;uid=root;pwd=DB_PASSWORD_PLACEHOLDER")
                cn.Open()
                My.Application.DoEvents()
                ' Keyed by user name and student ID from Label39 and Label38, so a reload finds
                ' the same row that was last saved or found, even if the user edited the name box.
                Dim myDA As New OdbcCommand("select * from dgqk where 用户名称=? AND 学员ID=?", cn)
                myDA.Parameters.AddWithValue("@p1", Label39.Text)
                myDA.Parameters.AddWithValue("@p2", Label38.Text)
                Dim myDR As OdbcDataReader = myDA.ExecuteReader
                My.Application.DoEvents()
                ' Only the first row is used. If none is found, the boxes keep their edited text
                ' but are still locked below.
                While myDR.Read
                    TextBox4.Text = myDR.Item("用户名称") : TextBox3.Text = myDR.Item("所在城市")
                    ' The stored password goes into both the password and confirmation boxes, so
                    ' Button8's match check passes unless one is changed.
                    TextBox6.Text = myDR.Item("密码") : TextBox5.Text = myDR.Item("密码")
                    My.Application.DoEvents()
                    TextBox8.Text = Mid(myDR.Item("QQ邮箱"), 1, InStr(myDR.Item("QQ邮箱"), "@") - 1)
                    TextBox10.Text = myDR.Item("联系电话") : TextBox9.Text = myDR.Item("订单号")
                    TextBox12.Text = myDR.Item("留言")
                    My.Application.DoEvents()
                    Exit While
                End While
                My.Application.DoEvents()
            End Using
            ' Locks every field again and resets the captions, so the next Button8 click re-enters
            ' edit mode and Button9 returns to delete.
            TextBox3.Enabled = False : TextBox4.Enabled = False : TextBox5.Enabled = False
            TextBox6.Enabled = False : TextBox8.Enabled = False : TextBox9.Enabled = False
            TextBox12.Enabled = False : TextBox10.Enabled = False : ComboBox2.Enabled = False
            Button8.Text = "修  改" : Button9.Text = "删  除"
            GroupBox3.Visible = False : Me.Enabled = True
        ElseIf Button9.Text = "删  除" Then
            ' Two separate Yes/No prompts; any answer other than Yes at either one leaves before
            ' anything is changed.
            Result = MsgBox("您确认要删除已提交待确认审核的注册信息吗？", _
                            MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示信息")
            ''显示"YES/NO"按钮和"警告“图标
            If Result <> vbYes Then Exit Sub
            Result = MsgBox("您真要删除已提交待确认审核的注册信息吗？", _
                            MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示信息")
            ''显示"YES/NO"按钮和"警告“图标
            If Result <> vbYes Then Exit Sub
            Me.Enabled = False
            GroupBox3.Text = ""
            Button6.Visible = False : Button5.Visible = False
            Label5.Text = "提交注册信息删除中，请等待 ……"
            GroupBox3.Left = 120 : GroupBox3.Top = 100 : GroupBox3.Visible = True
            My.Application.DoEvents()
            Dim conn As OdbcConnection
            ' The server row is deleted first, then the same row in the local Jet file, so both
            ' copies drop the pending registration.
            conn = New OdbcConnection("driver={MySQL ODBC 5.1 Driver};server=exam-server.example;uid=root;database=examdb;port=3306;pwd=DB_PASSWORD_PLACEHOLDER")
            conn.Open()
            Dim cmd As OdbcCommand = New OdbcCommand("Delete From dgqk Where 用户名称=? AND 学员ID=?", conn)
            cmd.Parameters.AddWithValue("@p1", Label39.Text)
            cmd.Parameters.AddWithValue("@p2", Label38.Text)
            cmd.ExecuteNonQuery()
            conn.Close() : conn = Nothing : cmd = Nothing
            ' ExecuteReader on a Delete runs the statement; the reader is closed at once because
            ' no rows come back.
            Using cn As New OleDbConnection _
                    ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='LOCAL_DB_PASSWORD_PLACEHOLDER'")
                cn.Open()
                Dim cmd1 As OleDbCommand = New OleDbCommand _
                        ("Delete From dgqk Where 用户名称=? AND 学员ID=?", cn)
                cmd1.Parameters.AddWithValue("@p1", Label39.Text)
                cmd1.Parameters.AddWithValue("@p2", Label38.Text)
                Dim MyDR As OleDbDataReader = cmd1.ExecuteReader
                MyDR.Close() : MyDR = Nothing : cn.Close()
            End Using
            ' Clearing Label39 and Label38 drops the keys, and the panel returns to the
            ' new-registration state. Both radio buttons are shown, checking RadioButton2 brings
            ' up the entry panel, and the "确  定" caption makes Button8 insert a new row.
            Label39.Text = "" : Label38.Text = ""
            TextBox3.Text = "" : TextBox4.Text = "" : TextBox5.Text = ""
            TextBox6.Text = "" : TextBox8.Text = "" : TextBox9.Text = ""
            TextBox10.Text = "" : TextBox12.Text = ""
            Label37.Visible = False
            RadioButton1.Visible = True : RadioButton2.Visible = True : RadioButton2.Checked = True
            Panel2.Visible = False : Panel3.Visible = True
            TextBox3.Enabled = True : TextBox4.Enabled = True : TextBox5.Enabled = True
            TextBox6.Enabled = True : Button9.Visible = False
            TextBox8.Enabled = True : TextBox9.Enabled = True
            TextBox10.Enabled = True : TextBox12.Enabled = True : ComboBox2.Enabled = True
            ' Width 83 fits the short "register" caption; the pending caption set elsewhere uses
            ' width 125.
            Button8.Text = "确  定" : LinkLabel3.Width = 83
            LinkLabel3.Text = "◇软件注册◇"
            GroupBox3.Visible = False : Me.Enabled = True
            MsgBox("您已完成之前提交注册信息的删除！", MsgBoxStyle.Exclamation, "提示信息")
        End If

    End Sub
    ''' <summary>
    ''' Closes GroupBox4 and re-enables the subject combo and the register link that other paths
    ''' lock.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        GroupBox4.Visible = False : ComboBox1.Enabled = True
        LinkLabel3.Enabled = True
    End Sub

    ''' <summary>
    ''' Verifies a user's registration against the server and sets the form to full access, machine
    ''' mismatch or pending review.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim Cnt1, Cnt2 As Integer
        ' Or evaluates both tests; either blank field stops here, before the wait box or the error
        ' handler is set up.
        If Len(Trim(TextBox1.Text)) = 0 Or Len(Trim(TextBox2.Text)) = 0 Then
            MsgBox("用户名和密码项不能为空！", MsgBoxStyle.Exclamation, "提示信息") : Exit Sub
        End If
        ' Any runtime error after this point, such as a failed connection, jumps to L0, which
        ' re-enables the form and shows the network message.
        On Error GoTo L0
        GroupBox3.Text = ""
        Button6.Visible = False : Button5.Visible = False
        Label5.Text = "数据信息查找恢复中，请等待 ……"
        GroupBox3.Left = 120 : GroupBox3.Top = 100 : GroupBox3.Visible = True
        Me.Enabled = False : Me.Enabled = False
        My.Application.DoEvents()
        ' Cnt1 and Cnt2 are flags only: Cnt1 becomes 6 when a row matches, and Cnt2 becomes 8 when
        ' a registered row's activation number differs from this machine's. Label41 is cleared so
        ' an empty result leaves no stale activation number.
        Cnt1 = 0 : Cnt2 = 0 : Label41.Text = ""
        Using cn As New OdbcConnection( _
                "Driver={MySQL ODBC 5.1 Driver};Server=exam-server.example;database=examdb;uid=root;pwd=DB_PASSWORD_PLACEHOLDER")
            cn.Open() : My.Application.DoEvents()
            ' The subject is fixed in the SQL, while the order content comes from ComboBox3 and
            ' the name and password are trimmed, so stray spaces still match.
            Dim myDA As New OdbcCommand("select * from dgqk where 科目类别='二级VFP' And 订购内容=?" & _
                                        " And 用户名称=?" & _
                                        " And 密码=?", cn)
            myDA.Parameters.AddWithValue("@p1", ComboBox3.Text)
            myDA.Parameters.AddWithValue("@p2", Trim(TextBox1.Text))
            myDA.Parameters.AddWithValue("@p3", Trim(TextBox2.Text))
            Dim myDR As OdbcDataReader = myDA.ExecuteReader
            My.Application.DoEvents()
            While myDR.Read  '' 确定有没有这个用户，并确定是哪一种注册？
                ' Fills Label35 (registration code), Label41 (activation number), Label39 and
                ' Label38 from the first matching row; later branches and Button9 read these
                ' labels.
                Cnt1 = 6 : Label35.Text = Trim(myDR.Item("注册码"))
                Label41.Text = Trim(myDR.Item("激活号")) : Label39.Text = Trim(myDR.Item("用户名称"))
                Label38.Text = myDR.Item("学员ID")
                My.Application.DoEvents()
                ' The mismatch flag needs a non-empty registration code. For example, stored
                ' activation "A1" against TextBox7 "B2" with a code present gives Cnt2 = 8, while
                ' an empty code means the row is still pending, so the mismatch is ignored.
                If Label41.Text <> TextBox7.Text And Len(Trim(Label35.Text)) > 0 Then
                    Cnt2 = 8 : Exit While
                End If
                Exit While
            End While
            myDR.Close() : myDR = Nothing : cn.Close()
        End Using
        ' No matching row: the form is restored and the search stops without touching the panels.
        If Cnt1 = 0 Then
            GroupBox3.Visible = False : Me.Enabled = True
            MsgBox("『" & ComboBox3.Text & "』中没有找到与您输入相匹配的用户名及密码，请重新输入后试下！", MsgBoxStyle.Exclamation, "提示信息")
            Exit Sub '' 没有找到用户信息。
        End If
        ' This test comes first, so a code that matches Label34 wins even when Cnt2 was set by a
        ' differing activation number.
        If Label35.Text = Label34.Text Then '' 当前CPU信息与注册码信息相同，已经注册成功。
            LinkLabel3.Enabled = True : GroupBox3.Visible = False : Me.Enabled = True
            GroupBox4.Visible = False
            My.Application.DoEvents()
            MsgBox("●恭喜，已为您开放了本机使用软件全部功能权限。可现在不能使用！" & vbCrLf & vbCrLf & _
            "因为您现在安装的是试用版软件， 请到您申请时填写的QQ邮箱下载为您发送的完整版软件，覆盖安装后运行并进入◇软件注册◇窗口输入用户名和密码验证身份后使用全部功能。" & _
            vbCrLf & vbCrLf & "如果在您的QQ邮箱中没有找到为您发送的完整版软件，请联系晨星客服（QQ:10000001）为您发送！", MsgBoxStyle.Exclamation, "提示信息") : Exit Sub
        ElseIf Cnt2 = 8 Then '' 确定有这个用户名和密码，但激活号不对，搬到另一台计算机了，请重新注册并咨询客服。
            ' Shows the lesson link and toolbar entry, then stops before the common ending below.
            LinkLabel3.Visible = True : ToolStripButton4.Visible = True
            ToolStripSeparator4.Visible = True  '' 显示‘教学课程相关信息链接'
            GroupBox3.Visible = False : Me.Enabled = True
            MsgBox("验证发现您的当前安装软件计算机与您注册新用户时的不一致！" & vbCrLf & vbCrLf & _
            "因为本软件是固定计算机来注册使用的，所以在本计算机不能验证成功！" & vbCrLf & vbCrLf & "咨询QQ：10000001 或 10000002  电话：13000000000", MsgBoxStyle.Exclamation, "提示信息") : Exit Sub
        ElseIf Len(Trim(Label35.Text)) = 0 Then '' 在合法用户名中输入用户信息收集完整了，但没有审核，否则显示用户信息
            LinkLabel3.Width = 125 : LinkLabel3.Text = "◇等待审核注册中◇"
            Label37.Visible = True : RadioButton2.Checked = True : RadioButton1.Visible = False
            RadioButton2.Visible = False
            Panel3.Visible = True : Panel2.Visible = False
            TextBox3.Enabled = False : TextBox4.Enabled = False : TextBox5.Enabled = False
            TextBox6.Enabled = False : TextBox8.Enabled = False : TextBox9.Enabled = False
            TextBox12.Enabled = False : TextBox10.Enabled = False
            ComboBox2.Enabled = False : Button8.Text = "修  改" : Button9.Visible = True
            Button9.Text = "删  除" : ComboBox2.Text = ComboBox3.Text
            ' Same reload as Button9's cancel branch, keyed by the labels just filled from the
            ' lookup.
            Using cn As New OdbcConnection( _
                   "Driver={MySQL ODBC 5.1 Driver};Server=exam-server.example;database=examdb;uid=root;pwd=DB_PASSWORD_PLACEHOLDER")
                cn.Open()
                My.Application.DoEvents()
                Dim myDA As New OdbcCommand("select * from dgqk where 用户名称=?" & _
                                " AND 学员ID=?", cn)
                myDA.Parameters.AddWithValue("@p1", Label39.Text)
                myDA.Parameters.AddWithValue("@p2", Label38.Text)
                Dim myDR As OdbcDataReader = myDA.ExecuteReader
                My.Application.DoEvents()
                While myDR.Read
                    TextBox4.Text = myDR.Item("用户名称") : TextBox3.Text = myDR.Item("所在城市")
                    TextBox6.Text = myDR.Item("密码") : TextBox5.Text = myDR.Item("密码")
                    My.Application.DoEvents()
                    TextBox8.Text = Mid(myDR.Item("QQ邮箱"), 1, InStr(myDR.Item("QQ邮箱"), "@") - 1)
                    TextBox10.Text = myDR.Item("联系电话") : TextBox9.Text = myDR.Item("订单号")
                    TextBox12.Text = myDR.Item("留言")
                    My.Application.DoEvents()
                    Exit While
                End While
                My.Application.DoEvents()
            End Using '' ‘等待审核’ 表示已成功注册，需要等待注册审核。
        End If
        ' Reached after the pending branch, and when a code exists, the activation number matches,
        ' but the code differs from Label34; both cases show the lesson link.
        LinkLabel3.Visible = True : ToolStripButton4.Visible = True
        ToolStripSeparator4.Visible = True  '' 显示‘教学课程相关信息链接'
        GroupBox3.Visible = False : Me.Enabled = True
        Exit Sub
' Error exit for everything after On Error, including failures inside the Using blocks.
L0:
        Me.Enabled = True : GroupBox3.Visible = False
        MsgBox("●此项需要连接网络使用，有两种情况不能确认操作：" & vbCrLf & vbCrLf & "1、您当前没有连接网络；" & vbCrLf & "2、晨星服务器临时维护(正常不超过一个工作日恢复)。" & vbCrLf & vbCrLf & " 晨星软件业务QQ：10000002     电话：13000000000", MsgBoxStyle.Exclamation, "提示信息")
    End Sub

    ''' <summary>
    ''' Opens the selected lesson: checks the selection and the trial limit, unpacks the lesson
    ''' archive, then starts the player.
    ''' </summary>
    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        Dim rarCommand As String, processId As Long
        ' Label36 holds the text of the last selected node, set by TreeView1_AfterSelect and
        ' cleared when the tree is rebuilt.
        If Label36.Text = "" Then MsgBox("请选择课堂后操作！", MsgBoxStyle.Exclamation, "提示信息") : Exit Sub
        ' Part nodes are top level and have no parent; only lesson nodes pass.
        If Me.TreeView1.SelectedNode.Parent Is Nothing Then
            MsgBox("请选择下面的具体课堂后操作！", MsgBoxStyle.Exclamation, "提示信息") : Exit Sub
        End If
        ' Without a matching registration code, only lessons 01 and 02 open. Characters 2–3 of the
        ' node text are compared as strings: "第03课…" gives "03" > "02" and is refused, while
        ' "第01课…" gives "01" and passes. This relies on two-digit lesson numbers.
        If Label35.Text <> Label34.Text And Mid(Label36.Text, 2, 2) > "02" Then
            MsgBox("注册前可以试学前2课!", MsgBoxStyle.Exclamation, "提示信息") : Exit Sub
        End If

        Me.Enabled = False
        GroupBox3.Text = ""
        Button6.Visible = False : Button5.Visible = False
        Label5.Text = "正在提取数据中，请等待 ……"
        GroupBox3.Left = 120 : GroupBox3.Top = 100
        GroupBox3.Visible = True
        My.Application.DoEvents()
        ' The archive name is the first four characters of the node text, e.g. "第03课" gives
        ' "第03课.rar" in the dat folder. The RAR switches extract with paths to C:\, overwrite
        ' existing files, answer yes to prompts and run in the background.
        rarCommand = """" & Application.StartupPath & _
                   "\Rar.exe"" x """ & Application.StartupPath & "\dat\" & _
                   Mid(Label36.Text, 1, 4) & ".rar"" -pRAR_PASSWORD_PLACEHOLDER -r -o+ -ibck -y c:\"
        ' Wait is True with timeout -1, so this blocks until extraction ends and the player starts
        ' only after the files are written. The player always opens the same fixed file, so it
        ' shows whatever the last extraction put there.
        processId = Shell(rarCommand, vbHide, True, -1) '' -1 infinite = True
        ''等待解压完成后打开课堂
        Shell("""" & Application.StartupPath & "\WebEx\atauthor.exe"" C:\VFPKT\KT.WRF", vbNormalNoFocus, False, -1)
        ''显示为可用窗口
        Me.Enabled = True
        GroupBox3.Visible = False
    End Sub
    ''' <summary>
    ''' Runs only when RadioButton3 becomes checked. It records lesson set 1 in the local table and
    ''' rebuilds the lesson tree.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            GroupBox3.Text = ""
            Button6.Visible = False : Button5.Visible = False
            Label5.Text = "正在添加数据中，请等待 ……"
            GroupBox3.Left = 120 : GroupBox3.Top = 100 : GroupBox3.Visible = True
            My.Application.DoEvents()
            Me.Enabled = False : GroupBox3.Visible = True
            ' Clearing Label36 with the tree stops the double-click handler from acting on a node
            ' that no longer exists.
            TreeView1.Nodes.Clear()
            Label36.Text = ""
            Using cn As New OleDbConnection _
                ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='LOCAL_DB_PASSWORD_PLACEHOLDER'")
                cn.Open()
                ' No Where clause, so 课堂 becomes 1 in every row of 默认科目; ToolStripButton4 reads
                ' this value back to pick the radio button.
                Dim MyCmd As OleDbCommand = New OleDbCommand("Update 默认科目 Set 课堂=1", cn)
                Dim MyDataR As OleDbDataReader = MyCmd.ExecuteReader
                MyDataR.Close()
                cn.Close() : MyDataR = Nothing
            End Using

            ' Each node's key equals its text; image index 0 marks parts and 1 marks lessons. The
            ' first four characters of a lesson's text name its archive, so renaming a lesson
            ' changes which file is unpacked.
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
            ' Only the first part is expanded; the others stay collapsed until clicked.
            TreeView1.Nodes(0).Expand()

            ' Ends the wait state set at the start of this branch.
            Me.Enabled = True : GroupBox3.Visible = False
        End If

    End Sub

End Class
