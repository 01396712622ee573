' Runs the main window's study actions and its update check. Button3 and a double-click on
' ListView1 act on the current selection: with TreeView1 shown, Button3 unpacks the chosen
' lesson's archive with Rar.exe onto C:\ and starts a player; otherwise Label3's caption decides
' whether ExamMenuForm, ChapterPracticeForm or ChapterPracticeForm2 is filled from the selected
' item and shown while this window hides. While Label35 and Label34 differ, each path lets through
' only the first one or two entries. LinkLabel1 copies the server's versions from the ODBC source
' named update into update_rj in dat\BST.mdb, then counts the entries whose versions differ.
' GroupBox3, with Label5, Button5 and Button6, is the shared wait and result panel for both.
Imports System.Data.OleDb

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses in this class, such as Button6.Click and
    ''' ListView1.DoubleClick, attach to these controls.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label

    '专业课堂学习操作
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim rarCommand As String
        Dim processId As Long
        Dim rarCommand1 As String
        Dim processId1 As Long
        ' A visible TreeView1 means lesson mode; otherwise the list branch below acts on ListView1
        ' according to the caption in Label3.
        If TreeView1.Visible = True Then
            If Label36.Text = "" Then
                MsgBox("请选择课堂后操作！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            ElseIf TreeView1.SelectedNode.Parent Is Nothing Then
                MsgBox("请选择下面的具体课堂后操作！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            ElseIf Label35.Text <> Label34.Text And Mid(Label36.Text, 2, 2) > "02" Then
                MsgBox("注册前可以试学前2课!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            Else
                ' The form is disabled and the wait panel shown, and DoEvents lets them paint
                ' before the Shell call below, which holds the UI thread until Rar.exe exits.
                Me.Enabled = False
                GroupBox3.Text = ""
                Button6.Visible = False
                Button5.Visible = False
                Label5.Text = "正在提取数据中，请等待 ……"
                GroupBox3.Left = 120
                GroupBox3.Top = 100
                GroupBox3.Visible = True
                My.Application.DoEvents()
                ' The first four characters of Label36 name the archive under dat\, so "A03B"
                ' gives dat\A03B.rar. Rar's x extracts with stored paths into c:\, -o+ and -y
                ' overwrite and answer prompts without asking, and -ibck runs it in the
                ' background.
                rarCommand = """" + Application.StartupPath + "\Rar.exe"" x """ + Application.StartupPath + "\dat\" + Mid(Label36.Text, 1, 4) + ".rar"" -pYOUR_LESSON_ARCHIVE_PASSWORD -r -o+ -ibck -y c:\"
                ' Wait=True with timeout -1 blocks until Rar.exe exits, so the player on the next
                ' line starts only after extraction has finished.
                processId = Shell(rarCommand, AppWinStyle.Hide, True, -1)
                ' Wait=False: the player runs on its own, so the form is re-enabled and the panel
                ' hidden at once, without waiting for the player to close.
                Shell("""" + Application.StartupPath + "\WebEx\atauthor.exe"" C:\VFPKT\KT.WRF", AppWinStyle.NormalNoFocus, False, -1)
                Me.Enabled = True
                GroupBox3.Visible = False
            End If
        Else
            If ListView1.SelectedItems.Count = 0 Then
                MsgBox("请选择后操作！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            ElseIf Label3.Text = "  考 试 模 拟 题 选 择  " Then
                ' An index above 1 is refused, so before registration only items 0 and 1 open.
                If Label35.Text <> Label34.Text And ListView1.SelectedItems(0).Index > 1 Then
                    MsgBox("注册前可以试用前2套题!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
                Else
                    ExamMenuForm.Label12.Text = "VFP"
                    ' The item text without its first character is read with Val, which stops at
                    ' the first non-digit. Str adds a leading space that Trim removes, and "00"
                    ' plus Right(…, 2) pads the result to two digits. For "第3套", Val("3套") is 3,
                    ' giving "03", so Label5 becomes "276688880003" and Label6 "考生3"; ksmn later
                    ' takes the last four characters, "0003", for its folder name.
                    ExamMenuForm.Label5.Text = "2766888800" + Microsoft.VisualBasic.Right("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2)
                    ExamMenuForm.Label6.Text = "考生" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2))))
                    ' The main window is hidden, not closed; ksmn shows it again when its results
                    ' window closes.
                    Me.Hide()
                    ExamMenuForm.Show()
                End If
            ElseIf Label3.Text = "  笔 试 题 章 节 选 择  " Then
                ' Only index 0 passes while Label35 and Label34 differ, and the message names that
                ' first item's text.
                If Label35.Text <> Label34.Text And ListView1.SelectedItems(0).Index > 0 Then
                    MsgBox("注册前可以试用〖" + ListView1.Items.Item(0).Text + "〗试题!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
                Else
                    ChapterPracticeForm.Label301.Text = "vfp_xzt"
                    ' Label302 gets the zero-padded chapter, such as "03", while the title uses
                    ' the unpadded number, such as "第3章笔试".
                    ChapterPracticeForm.Label302.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2)
                    ChapterPracticeForm.Text = "二级VFP 第" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))) + "章笔试"
                    Me.Hide()
                    ChapterPracticeForm.Show()
                End If
            ElseIf Label3.Text = "  上 机 题 章 节 选 择  " Then
                If Label35.Text <> Label34.Text And ListView1.SelectedItems(0).Index > 0 Then
                    MsgBox("注册前可以试用〖" + ListView1.Items.Item(0).Text + "〗试题!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
                Else
                    ChapterPracticeForm2.Label301.Text = "VFP"
                    ' Mid(…, 2) keeps all but the first character of the padded number, so
                    ' one-digit chapters 3 to 8 become "03" to "08" and match. Chapter 12 gives
                    ' "0012" and then "012", so no test matches. Text with no number after its
                    ' first character, such as the two named items, gives "00".
                    If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "03" Then
                        ChapterPracticeForm2.Label303.Text = "VFPSZ"
                    End If
                    If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "04" Then
                        ChapterPracticeForm2.Label303.Text = "VFPLS"
                    End If
                    If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "05" Then
                        ChapterPracticeForm2.Label303.Text = "VFPWZ"
                    End If
                    If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "06" Then
                        ChapterPracticeForm2.Label303.Text = "VFPLL"
                    End If
                    If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "07" Then
                        ChapterPracticeForm2.Label303.Text = "VFPLQ"
                    End If
                    If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "08" Then
                        ChapterPracticeForm2.Label303.Text = "VFPLB"
                    End If
                    ' The two named items are matched by their full trimmed text and set Label303
                    ' last. If no test matches, Label303 keeps the text it already held, and that
                    ' text picks the archive below.
                    If Trim(Me.ListView1.SelectedItems(0).Text) = "VFP程序设计基础" Then
                        ChapterPracticeForm2.Label303.Text = "VFPCX"
                    End If
                    If Trim(Me.ListView1.SelectedItems(0).Text) = "综合上机题" Then
                        ChapterPracticeForm2.Label303.Text = "VFPZH"
                    End If
                    ' The archive named by Label303 is taken from zjsj\ and unpacked into c:\ with
                    ' the same switches as the lesson archive.
                    rarCommand1 = """" + Application.StartupPath + "\Rar.exe"" x """ + Application.StartupPath + "\zjsj\" + ChapterPracticeForm2.Label303.Text + ".rar"" -pYOUR_EXERCISE_ARCHIVE_PASSWORD -r -o+ -ibck -y c:\"
                    ' Unlike the lesson path, this uses Wait=False: Rar.exe runs while
                    ' ChapterPracticeForm2 is set up and shown, so nothing here waits for the
                    ' files to exist.
                    processId1 = Shell(rarCommand1, AppWinStyle.Hide, False, -1)
                    ' The named items keep their text as Label302 and get their own titles;
                    ' numbered chapters get the two-digit number and a "第n章上机练习" title.
                    If Trim(Me.ListView1.SelectedItems(0).Text) = "VFP程序设计基础" Then
                        ChapterPracticeForm2.Label302.Text = "VFP程序设计基础"
                        ChapterPracticeForm2.Text = "二级VFP VFP程序设计基础 上机练习"
                    ElseIf Trim(Me.ListView1.SelectedItems(0).Text) = "综合上机题" Then
                        ChapterPracticeForm2.Label302.Text = "综合上机题"
                        ChapterPracticeForm2.Text = "二级VFP 综合操作 上机练习"
                    Else
                        ChapterPracticeForm2.Label302.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2)
                        ChapterPracticeForm2.Text = "二级VFP 第" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))) + "章上机练习"
                    End If
                    Me.Hide()
                    ChapterPracticeForm2.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the list-mode branch of Button3_Click without the TreeView1 lesson mode. Both copies
    ''' must be changed together to keep the trial limits and form settings alike.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim rarCommand As String
        Dim processId As Long
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("请选择后操作！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
        ElseIf Label3.Text = "  考 试 模 拟 题 选 择  " Then
            If Label35.Text <> Label34.Text And ListView1.SelectedItems(0).Index > 1 Then
                MsgBox("注册前可以试用前2套题!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            Else
                ExamMenuForm.Label12.Text = "VFP"
                ExamMenuForm.Label5.Text = "2766888800" + Microsoft.VisualBasic.Right("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2)
                ExamMenuForm.Label6.Text = "考生" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2))))
                Me.Hide()
                ExamMenuForm.Show()
            End If
        ElseIf Label3.Text = "  笔 试 题 章 节 选 择  " Then
            If Label35.Text <> Label34.Text And ListView1.SelectedItems(0).Index > 0 Then
                MsgBox("注册前可以试用〖" + ListView1.Items.Item(0).Text + "〗试题!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            Else
                ChapterPracticeForm.Label301.Text = "vfp_xzt"
                ChapterPracticeForm.Label302.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2)
                ChapterPracticeForm.Text = "二级VFP 第" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))) + "章笔试"
                Me.Hide()
                ChapterPracticeForm.Show()
            End If
        ElseIf Label3.Text = "  上 机 题 章 节 选 择  " Then
            If Label35.Text <> Label34.Text And ListView1.SelectedItems(0).Index > 0 Then
                MsgBox("注册前可以试用〖" + ListView1.Items.Item(0).Text + "〗试题!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            Else
                ChapterPracticeForm2.Label301.Text = "VFP"
                ' This is the same chapter-to-archive mapping as in Button3_Click; a chapter added
                ' to one must be added to the other.
                If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "03" Then
                    ChapterPracticeForm2.Label303.Text = "VFPSZ"
                End If
                If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "04" Then
                    ChapterPracticeForm2.Label303.Text = "VFPLS"
                End If
                If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "05" Then
                    ChapterPracticeForm2.Label303.Text = "VFPWZ"
                End If
                If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "06" Then
                    ChapterPracticeForm2.Label303.Text = "VFPLL"
                End If
                If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "07" Then
                    ChapterPracticeForm2.Label303.Text = "VFPLQ"
                End If
                If Mid("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2) = "08" Then
                    ChapterPracticeForm2.Label303.Text = "VFPLB"
                End If
                If Trim(Me.ListView1.SelectedItems(0).Text) = "VFP程序设计基础" Then
                    ChapterPracticeForm2.Label303.Text = "VFPCX"
                End If
                If Trim(Me.ListView1.SelectedItems(0).Text) = "综合上机题" Then
                    ChapterPracticeForm2.Label303.Text = "VFPZH"
                End If
                rarCommand = """" + Application.StartupPath + "\Rar.exe"" x """ + Application.StartupPath + "\zjsj\" + ChapterPracticeForm2.Label303.Text + ".rar"" -pYOUR_EXERCISE_ARCHIVE_PASSWORD -r -o+ -ibck -y c:\"
                processId = Shell(rarCommand, AppWinStyle.Hide, False, -1)
                If Trim(Me.ListView1.SelectedItems(0).Text) = "VFP程序设计基础" Then
                    ChapterPracticeForm2.Label302.Text = "VFP程序设计基础"
                    ChapterPracticeForm2.Text = "二级VFP VFP程序设计基础 上机练习"
                ElseIf Trim(Me.ListView1.SelectedItems(0).Text) = "综合上机题" Then
                    ChapterPracticeForm2.Label302.Text = "综合上机题"
                    ChapterPracticeForm2.Text = "二级VFP 综合操作 上机练习"
                Else
                    ChapterPracticeForm2.Label302.Text = Microsoft.VisualBasic.Right("00" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))), 2)
                    ChapterPracticeForm2.Text = "二级VFP 第" + Trim(Str(Val(Mid(Me.ListView1.SelectedItems(0).Text, 2)))) + "章上机练习"
                End If
                Me.Hide()
                ChapterPracticeForm2.Show()
            End If
        End If
    End Sub

    '版本更新检测
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The connection string named update must exist in the application's configuration. This
        ' read runs before On Error is set, so a failure here does not reach L0.
        Dim connString As String = System.Configuration.ConfigurationManager.ConnectionStrings("update").ConnectionString
        Dim sqlstr As String
        Dim sqlstr1 As String
        Dim myCmd As OleDbCommand
        Dim myDR As OleDbDataReader
        Dim myCmd1 As OleDbCommand
        Dim myDR1 As OleDbDataReader
        Dim outdated As Integer
        ' Compares Label2's whole text, so only the exact trial caption is turned away.
        If Label2.Text = "用户名称：试用用户" Then
            MsgBox("试用用户不能进行版本更新检查！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
            Exit Sub
        End If
        ' The shared panel is set up as the update result box: Button6 closes it, and Button5
        ' stays hidden unless a newer version is found.
        GroupBox3.Text = "易达学习软件更新操作"
        Button6.Visible = True
        Button5.Visible = False
        Label5.Text = "正在更新检查中，请等待 ……"
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox4.Visible = False
        ComboBox1.Enabled = True
        LinkLabel3.Enabled = True
        My.Application.DoEvents()
        GroupBox3.Left = 120
        GroupBox3.Top = 100
        GroupBox3.Visible = True
        GroupBox4.Visible = False
        Button5.Visible = False
        ' The form stays disabled for the whole check; both the success path and L0 set Me.Enabled
        ' back.
        Me.Enabled = False
        ' From here, any error jumps to L0. That includes no network, a failed query, or a Null
        ' read through CStr, which raises InvalidCastException.
        On Error GoTo L0
        ' First pass: read every server row for this product in ID order. For each one, write its
        ' 当前版本 into the local row's 服务器版本, matched on 更新项.
        Using connn As Odbc.OdbcConnection = New Odbc.OdbcConnection(connString)
            connn.Open()
            My.Application.DoEvents()
            Dim cmd2 As Odbc.OdbcCommand = New Odbc.OdbcCommand("select * from update_rj where 订购内容='二级VFP课堂及模拟' order by ID Asc", connn)
            Dim result As Odbc.OdbcDataReader
            result = cmd2.ExecuteReader()
            My.Application.DoEvents()
            While result.Read
                ' A new local connection is opened and closed for each server row. Local rows with
                ' no matching 更新项 on the server keep the 服务器版本 they held before.
                Using myCon As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='YOUR_MDB_PASSWORD'")
                    myCon.Open()
                    My.Application.DoEvents()
                    sqlstr = "Update update_rj Set 服务器版本=?  where 订购内容='二级VFP课堂及模拟' And 更新项=?"
                    myCmd = New OleDbCommand(sqlstr, myCon)
                    ' The two ? markers are filled in the order the values are added: the server's
                    ' version first, then the 更新项 key.
                    myCmd.Parameters.AddWithValue("?", Trim(CStr(result.Item("当前版本"))))
                    myCmd.Parameters.AddWithValue("?", Trim(CStr(result.Item("更新项"))))
                    ' ExecuteReader runs the UPDATE; the reader it returns holds no rows and is
                    ' closed at once.
                    myDR = myCmd.ExecuteReader
                    My.Application.DoEvents()
                    myDR.Close()
                    myCon.Close()
                    myDR = Nothing
                End Using
                My.Application.DoEvents()
            End While
            result.Close()
            connn.Close()
            result = Nothing
        End Using
        ' Second pass, local only: count the rows whose 当前版本 and 服务器版本 differ after trimming. A
        ' row holding "a" in one column and "b" in the other makes outdated 1 and shows Button5;
        ' equal values in every row leave 0.
        outdated = 0
        Using myCon1 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='YOUR_MDB_PASSWORD'")
            myCon1.Open()
            My.Application.DoEvents()
            sqlstr1 = "select * from update_rj where 订购内容='二级VFP课堂及模拟' order by ID Asc"
            myCmd1 = New OleDbCommand(sqlstr1, myCon1)
            myDR1 = myCmd1.ExecuteReader
            My.Application.DoEvents()
            While myDR1.Read
                If Trim(CStr(myDR1.Item("当前版本"))) <> Trim(CStr(myDR1.Item("服务器版本"))) Then
                    outdated = outdated + 1
                End If
                My.Application.DoEvents()
            End While
            myDR1.Close()
            myCon1.Close()
            myDR1 = Nothing
        End Using
        If outdated = 0 Then
            Label5.Text = "您现在用的已经是最新版本了!"
            Button5.Visible = False
        Else
            Label5.TextAlign = ContentAlignment.MiddleLeft
            Label5.Text = "有新版本发布，您的软件需要更新:" + vbCrLf + "    请点击『申请更新』，并在最近一、二个工作日内留意您订购时留的QQ邮箱，我们会给您发新版软件到您的QQ邮箱，下载安装并覆盖之前安装的软件。" + vbCrLf + "    第一次运行进入『软件注册』窗口通过您的用户名和密码恢复数据就可以了！"
            Button5.Visible = True
        End If
        Me.Enabled = True
        ' Exit Sub keeps the success path from falling into L0.
        Exit Sub
' Re-enables the form, hides the panel and shows the offline message. Rows already updated before
' the error stay updated, since each UPDATE ran on its own connection.
L0:
        Me.Enabled = True
        GroupBox3.Visible = False
        MsgBox("●此项需要连接网络使用，有两种情况不能检查更新：" + vbCrLf + vbCrLf + "1、您当前没有连接网络；" + vbCrLf + "2、易达服务器临时维护(正常不超过一个工作日恢复)。" + vbCrLf + vbCrLf + " 易达软件业务QQ：100000001     电话：010-00000000", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "提示信息")
    End Sub

    '版本更新检测
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Only hides the panel; the form was already re-enabled by LinkLabel1's handler.
        GroupBox3.Visible = False
    End Sub
End Class
