' Handles the registration area of the main form: it requests an updated build, switches the
' registration panel between a fresh-registration state and an awaiting-review state, and reads
' hardware identifiers. The handlers disable the form, post a status text and call DoEvents so the
' text paints, then query a remote database over ODBC. In the review state they also read a
' password-protected local Jet database through OLE DB. The local file supplies the user name and
' student ID that key the remote lookup, and the remote row fills the edit boxes. Errors are
' routed with On Error GoTo labels, and each labelled path re-enables the form.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Management
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses in this class can bind to these controls'
    ''' events.
    ''' </summary>
    Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Marks the current user's order for this course as requesting an update on the remote server,
    ''' then tells the user how the new build will arrive.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Enabled = False
        Me.GroupBox3.Text = ""
        Me.Button6.Visible = False
        Me.Button5.Visible = False
        Me.Label5.Text = "正在申请更新数据上传中，请等待 ……"
        My.Application.DoEvents()
        ' From here on, any failure, including a refused connection, jumps to L0. That path
        ' restores the form and shows the maintenance message instead of the success message.
        On Error GoTo L0
        Using odbcCon As New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=exam-server.example;database=braratix;uid=<DB_USER>;pwd=<DB_PASSWORD>")
            With odbcCon
                .Open()
                My.Application.DoEvents()
                Dim odbcCmd As New OdbcCommand("Update dgqk Set 申请更新='是' where 订购内容='二级VFP课堂及模拟' and 用户名称=?", odbcCon)
                ' Mid from position 6 drops the label's first five characters, so a label reading
                ' "ABCDEalice" passes "alice" as the user name. The course name is fixed in the
                ' SQL text.
                odbcCmd.Parameters.AddWithValue("用户名称", Mid(Trim(Label2.Text), 6))
                Dim odbcDR As OdbcDataReader
                ' The update returns no rows, so the reader is closed at once and only the side
                ' effect on the server matters.
                odbcDR = odbcCmd.ExecuteReader
                odbcDR.Close()
                .Close()
                odbcDR = Nothing
            End With
        End Using
        ' The progress box is hidden and the form re-enabled before the modal message box, so the
        ' form is usable once it closes.
        Me.GroupBox3.Visible = False
        Me.Enabled = True
        MsgBox("更新申请成功！" & vbCrLf & vbCrLf & "    请在最近一、二个工作日内留意您订购时留的QQ邮箱，我们会" & vbCrLf & vbCrLf & _
               "给您发新版软件到您的QQ邮箱，下载安装并覆盖之前安装的软件。" & vbCrLf & vbCrLf & _
               "安装后第一次运行时进入『软件注册』窗口，通过您的用户名和密" & vbCrLf & vbCrLf & _
               "码恢复数据就可以了！", MsgBoxStyle.Exclamation, "提示信息")
        ' Stops the success path from falling through into the L0 error block.
        Exit Sub
L0:
        Me.GroupBox3.Visible = False
        Me.Enabled = True
        MsgBox("星辰学习网维护中，请换个时间段进入试下！", MsgBoxStyle.Exclamation, "提示信息")
    End Sub

    ''' <summary>
    ''' Launches the contact link through the shell. If the process cannot start, the handler shows
    ''' a message asking the user to add the contact manually.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error GoTo lErr
        Shell("iexplore.exe " & "tencent://message/?uin=123456789&Site=1&Menu=yes", AppWinStyle.MinimizedFocus)
        Exit Sub
lErr:
        MsgBox("请您在QQ中添加好友联系我！", MsgBoxStyle.Exclamation, "提示信息")
    End Sub


    ''' <summary>
    ''' Opens the registration panel (GroupBox4) in one of two modes chosen by LinkLabel3's text.
    ''' Input is blocked while this runs, and ComboBox1 and LinkLabel3 stay disabled until an error
    ''' path re-enables them.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Me.Enabled = False
        RadioButton1.Visible = False
        RadioButton1.Checked = False
        Me.GroupBox3.Text = ""
        Me.Button6.Visible = False
        Me.Button5.Visible = False
        Me.Label5.Text = "正在提取数据中，请等待 ……"
        Me.GroupBox3.Left = 120
        Me.GroupBox3.Top = 100
        Me.GroupBox3.Visible = True
        Me.Panel3.Visible = False
        Me.Panel2.Visible = False
        ' DoEvents lets pending paint messages run so the progress text is drawn before the panels
        ' are rearranged.
        My.Application.DoEvents()
        Me.GroupBox1.Visible = False
        Me.GroupBox2.Visible = False
        Me.GroupBox3.Visible = False
        Me.GroupBox4.Left = 2
        Me.GroupBox4.Top = 26
        Me.GroupBox4.Visible = True
        Me.Button9.Visible = False
        Me.ComboBox1.Enabled = False
        Me.LinkLabel3.Enabled = False
        ' Registration mode offers a single course and unlocks every input field. Button8 becomes
        ' the confirm button and focus goes to TextBox1.
        If Me.LinkLabel3.Text = "◇软件注册◇" Then
            Me.ComboBox2.Items.Clear()
            Me.ComboBox3.Items.Clear()
            Me.ComboBox2.Items.Add("二级VFP课堂及模拟")
            Me.ComboBox2.Text = "二级VFP课堂及模拟"
            Me.ComboBox3.Items.Add("二级VFP课堂及模拟")
            Me.ComboBox3.Text = "二级VFP课堂及模拟"
            Me.Label32.Text = "（40元）"
            Me.Label37.Visible = False
            Me.RadioButton1.Visible = True
            Me.RadioButton1.Checked = True
            Me.RadioButton2.Visible = True
            Me.Panel3.Visible = False
            Me.Panel2.Visible = True
            Me.TextBox3.Enabled = True
            Me.TextBox4.Enabled = True
            Me.TextBox5.Enabled = True
            Me.TextBox6.Enabled = True
            Me.Button9.Visible = False
            Me.TextBox8.Enabled = True
            Me.TextBox9.Enabled = True
            Me.TextBox12.Enabled = True
            Me.TextBox10.Enabled = True
            Me.ComboBox2.Enabled = True
            Me.Button8.Text = "确  定"
            Me.TextBox1.Focus()
        ElseIf Me.LinkLabel3.Text = "◇等待审核注册中◇" Then
            ' Review mode locks the fields for display only. Button8 becomes "modify", Button9 is
            ' shown as "delete", and Panel3 replaces Panel2.
            Me.LinkLabel3.Enabled = False
            Me.ComboBox2.Enabled = False
            Me.Label37.Visible = True
            Me.RadioButton2.Checked = True
            Me.RadioButton1.Visible = False
            Me.RadioButton2.Visible = False
            Me.Panel3.Visible = True
            Me.Panel2.Visible = False
            Me.TextBox3.Enabled = False
            Me.TextBox4.Enabled = False
            Me.TextBox5.Enabled = False
            Me.TextBox6.Enabled = False
            Me.TextBox8.Enabled = False
            Me.TextBox9.Enabled = False
            Me.TextBox12.Enabled = False
            Me.TextBox10.Enabled = False
            Me.ComboBox2.Enabled = False
            Me.Button8.Text = "修  改"
            Me.Button9.Visible = True
            Me.Button9.Text = "删  除"
            ' Reads the locally stored user name and student ID for the selected category and
            ' course. These become the keys for the remote lookup below.
            Using olecon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\dat.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<LOCAL_DB_PASSWORD>'")
                olecon.Open()
                Dim olecmd As New OleDbCommand("Select * From dgqk Where 科目类别=? AND 订购内容=?", olecon)
                olecmd.Parameters.AddWithValue("科目类别", Me.ComboBox1.Text)
                olecmd.Parameters.AddWithValue("订购内容", Me.ComboBox2.Text)
                Dim oleDR As OleDbDataReader = olecmd.ExecuteReader()
                ' Exit Do keeps only the first matching row. If no row matches, Label39 and
                ' Label38 keep their earlier text and the remote query uses that text.
                Do While oleDR.Read
                    Me.Label39.Text = Trim(oleDR.Item("用户名称"))
                    Me.Label38.Text = oleDR.Item("学员ID")
                    My.Application.DoEvents()
                    Exit Do
                Loop
                oleDR.Close()
                oleDR = Nothing
                olecon.Close()
            End Using
            ' The handler is installed only here, so a failure in the local read above is not
            ' routed to L0.
            On Error GoTo L0
            Using odbcCon As New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=exam-server.example;database=braratix;uid=<DB_USER>;pwd=<DB_PASSWORD>")
                With odbcCon
                    .Open()
                    My.Application.DoEvents()
                    ' Fetches the server's record for this user so the locked fields show what was
                    ' submitted. Only the first row is used.
                    Dim odbcCmd As New OdbcCommand("select * from dgqk where 用户名称=? AND 学员ID=?", odbcCon)
                    odbcCmd.Parameters.AddWithValue("用户名称", Me.Label39.Text)
                    odbcCmd.Parameters.AddWithValue("学员ID", Me.Label38.Text)
                    Dim odbcDR As OdbcDataReader
                    odbcDR = odbcCmd.ExecuteReader
                    My.Application.DoEvents()
                    Do While odbcDR.Read
                        Me.TextBox4.Text = odbcDR.Item("用户名称")
                        Me.TextBox3.Text = odbcDR.Item("所在城市")
                        ' The stored password fills both the password box and its confirmation
                        ' box.
                        Me.TextBox6.Text = odbcDR.Item("密码")
                        Me.TextBox5.Text = odbcDR.Item("密码")
                        My.Application.DoEvents()
                        Me.TextBox8.Text = Mid(odbcDR.Item("QQ邮箱"), 1, (InStr(odbcDR.Item("QQ邮箱"), "@") - 1))
                        Me.TextBox10.Text = odbcDR.Item("联系电话")
                        Me.TextBox9.Text = odbcDR.Item("订单号")
                        Me.TextBox12.Text = odbcDR.Item("留言")
                        My.Application.DoEvents()
                        Exit Do
                    Loop
                    My.Application.DoEvents()
                End With
            End Using
            Me.Enabled = True
            Me.GroupBox3.Visible = False
            Me.ToolStrip1.Visible = True
            Exit Sub
' Error path: hides the panel and re-enables ComboBox1 and LinkLabel3, which were disabled at the
' start. It then explains that a network connection or a server outage is needed to open this
' window.
L0:
            Me.GroupBox4.Visible = False
            Me.Enabled = True
            Me.GroupBox3.Visible = False
            Me.ToolStrip1.Visible = True
            Me.ComboBox1.Enabled = True
            Me.LinkLabel3.Enabled = True
            MsgBox("等待审核注册期间请保证网络连接正常，这样每次进入软件都会自动" & vbCrLf & _
                   "检查权限开放情况，以便及时为您赋本机使用全部权限！" & vbCrLf & vbCrLf & _
                   "●您现在不能进入此项窗口操作，有两种情况会这样：" & vbCrLf & _
                   "1、您当前没有连接网络；" & vbCrLf & _
                   "2、星辰服务器临时维护(正常不超过一个工作日恢复)。" & vbCrLf & vbCrLf & _
                   " 星辰软件业务QQ：123456789     电话：13000000000", MsgBoxStyle.Exclamation, "提示信息")
            Exit Sub
        End If
        ' Reached after the registration branch, or for any link text that matches neither mode.
        ' The panel stays open and the form is re-enabled.
        Me.GroupBox3.Visible = False
        Me.ToolStrip1.Visible = True
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the Product string of the first Win32_BaseBoard instance reported by WMI. It returns
    ''' an empty string if there is no instance, the property is Nothing, or the query throws.
    ''' </summary>
    Private Function GetMainBoardID() As String
        Try
            GetMainBoardID = ""
            Dim oSelectQuery As New SelectQuery("Win32_BaseBoard")
            Dim oSearch As New ManagementObjectSearcher("Select * FROM Win32_BaseBoard")
            Dim oQf As ManagementObject
            ' Both branches exit after the first instance, so only one board is ever examined.
            For Each oQf In oSearch.Get
                If Not (oQf.Item("Product") Is Nothing) Then
                    GetMainBoardID = oQf.Item("Product").ToString()
                    Exit For
                Else
                    GetMainBoardID = ""
                    Exit For
                End If
            Next
        Catch ex As Exception
            GetMainBoardID = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the ProcessorId of the first Win32_Processor instance, or an empty string when it is
    ''' missing or WMI fails. On a multi-processor machine, any later processors are ignored.
    ''' </summary>
    Private Function GetCUPID() As String
        Try
            GetCUPID = ""
            Dim query As New SelectQuery("Win32_Processor")
            Dim search As New ManagementObjectSearcher(query)
            Dim info As ManagementObject
            For Each info In search.Get()
                If Not (info("ProcessorId") Is Nothing) Then
                    GetCUPID = info("ProcessorId").ToString()
                    Exit For
                Else
                    GetCUPID = ""
                    Exit For
                End If
            Next
        Catch ex As Exception
            GetCUPID = ""
        End Try
    End Function

End Class
