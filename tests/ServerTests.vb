' Jobs of the main window that reach the vendor servers (the MariaDB stand-in from stubs/mariadb),
' run as a new trial user would; each checks the server's rows and removes the rows it made.
Imports System.Data.Odbc
Imports ExamClient.My

Module ServerTests
    ''' <summary>
    ''' Each Sql call opens a fresh connection from this string, so it reads back the rows the
    ''' window under test has already written to the server.
    ''' </summary>
    Private Const Db As String = "Driver={MySQL ODBC 5.1 Driver};Server=server.example;database=ydxxwz;uid=root;pwd=<password>"

    ''' <summary>
    ''' Each job uses its own user name and deletes that user's row in a Finally block, so a failed
    ''' job leaves no row behind for a later one.
    ''' </summary>
    Friend Sub RunAll()
        Program.Run("server: register stores the fields, a taken name is refused", AddressOf Register)
        Program.Run("server: modify changes the row", AddressOf Modify)
        Program.Run("server: cancel modify reloads the row, delete removes it", AddressOf CancelAndDelete)
        Program.Run("server: return, then reopening reads the fields from the server", AddressOf ReturnAndReopen)
        Program.Run("server: update check reports the server's newer version", AddressOf UpdateCheck)
        Program.Run("server: update request marks the server row", AddressOf UpdateRequest)
    End Sub

    ''' <summary>
    ''' ODBC parameters are positional, so each argument binds in order to the next "?" and the name
    ''' passed is not used. The result is the first column of the first row, or Nothing for deletes,
    ''' updates and empty results.
    ''' </summary>
    Private Function Sql(ByVal text As String, ParamArray args() As Object) As Object
        Using cn As New OdbcConnection(Db)
            cn.Open()
            Dim cmd As New OdbcCommand(text, cn)
            For Each a In args
                cmd.Parameters.AddWithValue("?", a)
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Friend Sub ClickLink(ByVal link As LinkLabel)
        ' LinkClicked is raised only from the protected OnLinkClicked, so reflection calls it with
        ' the first link. DoEvents then lets the window handle what the click queued before the
        ' test reads it.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
        Application.DoEvents()
    End Sub

    ' A new main window through its start-up check with the local order list emptied, so a trial
    ' user again, then the registration panel sent as a new user.
    Private Function Registered(ByVal name As String, Optional ByRef said As List(Of String) = Nothing) As MainForm
        Using cn As New OleDbConnection("Data Source=" & Windows.Forms.Application.StartupPath & "\dat\dat.mdb")
            cn.Open()
            Call New OleDbCommand("delete from dgqk", cn).ExecuteNonQuery()
        End Using
        ' Setting the default instance to Nothing disposes a window left by an earlier job, so its
        ' state cannot carry into this one.
        MyProject.Forms.MainForm = Nothing
        Dim f = Program.MainWindow()
        ClickLink(f.LinkLabel3)
        f.RadioButton2.PerformClick()
        f.TextBox4.Text = name : f.TextBox6.Text = "pw1" : f.TextBox5.Text = "pw1"
        f.TextBox3.Text = "北京" : f.TextBox8.Text = "12345" : f.TextBox10.Text = "13900000000"
        f.TextBox9.Text = "订单001" : f.TextBox12.Text = "留言"
        ' Program.Answering presses the button, answers Yes to each prompt and returns the texts
        ' shown. said is ByRef so Register can inspect them; other callers drop them.
        said = Program.Answering(Sub() f.Button8.PerformClick(), DialogResult.Yes)
        Return f
    End Function

    ''' <summary>
    ''' Registered leaves Button8 as the modify button. The first click unlocks the fields, and the
    ''' second click sends the changed city.
    ''' </summary>
    Private Function Modified(ByVal name As String, ByVal city As String) As MainForm
        Dim f = Registered(name)
        f.Button8.PerformClick()
        f.TextBox3.Text = city
        Program.Answering(Sub() f.Button8.PerformClick(), DialogResult.Yes)
        Return f
    End Function

    Private Sub Register()
        Try
            Dim said As List(Of String) = Nothing
            Dim f = Registered("新用户甲", said)
            Program.Check(said.Count = 3 AndAlso said(2).StartsWith("您已完成注册信息提交"), String.Join(" | ", said))
            Program.Check(f.LinkLabel3.Text = "◇等待审核注册中◇" And f.Button8.Text = "修  改", f.LinkLabel3.Text)
            ' concat_ws joins the ten columns with commas and skips NULLs.
            Dim row = Sql("select concat_ws(',',学员ID,密码,所在城市,QQ邮箱,联系电话,订购内容,订单号,留言,当前状态,注册码) from dgqk where 用户名称=?", "新用户甲")
            Program.Check(row = f.Label38.Text & ",pw1,北京,12345@qq.com,13900000000,二级VFP课堂及模拟,订单001,留言,待审核,", "server row: " & row)
            ' A second window registers the same name again. The last message must report the name
            ' as taken, and the server must still hold exactly one row.
            Registered("新用户甲", said)
            Program.Check(said.Last.Contains("已被注册") And Sql("select count(*) from dgqk where 用户名称=?", "新用户甲") = 1, String.Join(" | ", said))
        Finally
            Sql("delete from dgqk where 用户名称=?", "新用户甲")
        End Try
    End Sub

    Private Sub Modify()
        Try
            Dim f = Modified("新用户乙", "上海")
            Program.Check(Sql("select 所在城市 from dgqk where 用户名称=?", "新用户乙") = "上海", "city not changed on the server")
            Program.Check(f.Button8.Text = "修  改" And f.Label2.Text = "用户名称：新用户乙", f.Label2.Text)
        Finally
            Sql("delete from dgqk where 用户名称=?", "新用户乙")
        End Try
    End Sub

    Private Sub CancelAndDelete()
        Try
            Dim f = Registered("新用户丙")
            f.Button8.PerformClick()
            f.TextBox3.Text = "上海"
            ' While editing, Button9 acts as cancel. It must restore the city from the server
            ' ("北京") and turn back into the delete button.
            f.Button9.PerformClick()
            Program.Check(f.TextBox3.Text = "北京" And f.Button9.Text = "删  除", "after cancel: " & f.TextBox3.Text)
            ' The second press deletes the row after Yes, and the link must return to its
            ' unregistered text.
            Dim said = Program.Answering(Sub() f.Button9.PerformClick(), DialogResult.Yes)
            Program.Check(said.Count = 3 And Sql("select count(*) from dgqk where 用户名称=?", "新用户丙") = 0, "row left after " & String.Join(" | ", said))
            Program.Check(f.LinkLabel3.Text = "◇软件注册◇", f.LinkLabel3.Text)
        Finally
            Sql("delete from dgqk where 用户名称=?", "新用户丙")
        End Try
    End Sub

    Private Sub ReturnAndReopen()
        Try
            Dim f = Registered("新用户丁")
            f.Button10.PerformClick()
            Program.Check(Not f.GroupBox4.Visible And f.LinkLabel3.Enabled, "panel still open")
            ' The row is changed directly on the server after the panel closes. Reopening can only
            ' show "广州" and "已收到" if it reads them back from the server rather than keeping the
            ' old field values.
            Sql("update dgqk set 所在城市='广州', 留言='已收到' where 用户名称=?", "新用户丁")
            ClickLink(f.LinkLabel3)
            Program.Check(f.GroupBox4.Visible And f.TextBox3.Text = "广州" And f.TextBox12.Text = "已收到", "reopened: " & f.TextBox3.Text & " " & f.TextBox12.Text)
        Finally
            Sql("delete from dgqk where 用户名称=?", "新用户丁")
        End Try
    End Sub

    Private Sub UpdateCheck()
        Try
            Dim f = Modified("新用户戊", "北京")
            ' Passes only while the server lists a version newer than the running one.
            ClickLink(f.LinkLabel1)
            Program.Check(f.Label5.Text.StartsWith("有新版本发布") And f.Button5.Visible, f.Label5.Text)
            ' The server's account comes from the program's settings, not from its binary.
            Dim latin = Text.Encoding.GetEncoding(28591)
            ' Latin-1 maps every byte to one character. A UTF-16 literal stored in the assembly
            ' therefore shows up as the same substring as the host name encoded to UTF-16 and read
            ' the same way.
            Program.Check(Not latin.GetString(IO.File.ReadAllBytes(GetType(MainForm).Assembly.Location)).Contains(latin.GetString(Text.Encoding.Unicode.GetBytes("update-server.example"))), "server account in the binary")
        Finally
            Sql("delete from dgqk where 用户名称=?", "新用户戊")
        End Try
    End Sub

    Private Sub UpdateRequest()
        Try
            Dim f = Modified("新用户己", "北京")
            ClickLink(f.LinkLabel1)
            ' No answer is given, so the check expects exactly one message with no question, then
            ' looks at the server's request column.
            Dim said = Program.Answering(Sub() f.Button5.PerformClick())
            Program.Check(said.Count = 1 AndAlso said(0).StartsWith("更新申请成功"), String.Join(" | ", said))
            Program.Check(Sql("select 申请更新 from dgqk where 用户名称=?", "新用户己") = "是", "server row not marked")
        Finally
            Sql("delete from dgqk where 用户名称=?", "新用户己")
        End Try
    End Sub
End Module
