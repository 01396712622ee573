Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    '获得机器码
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Runs once after start-up. It builds a 12-digit machine code from the disk serial and
        ' derives the registration code this machine should have for the subscription row in the
        ' local Access file. If that matches the stored code the form is unlocked; otherwise
        ' registered users go through a remote MySQL check and trial users get promotion text
        ' loaded. The normal exits and both error labels show ToolStrip1 and Label2, enable the
        ' form and hide GroupBox3, except the branch that ends the process.
        Dim document1 As String
        Dim opcode, operand, oprand_w1, oprand_w2 As String

        Dim aa As Integer

        ' Disabling the timer first stops later ticks from re-entering the long work below, so the
        ' check runs a single time.
        Timer1.Enabled = False

        GroupBox3.Text = ""
        Button6.Visible = False
        Button5.Visible = False
        Label2.Visible = False

        Label5.Text = "正在提取数据中，请等待 ……"

        ' GroupBox3 serves as a busy panel at a fixed spot; the DoEvents call lets it paint before
        ' the blocking WMI and disk calls.
        GroupBox3.Left = 120
        GroupBox3.Top = 100

        GroupBox3.Visible = True

        My.Application.DoEvents()

        '==============================================描述机器码（电脑磁盘序列号）  改写时间：2012.10.18

        Dim RichtextboxInformation As String = ""

        Dim objWMIService As Object = GetObject("winmgmts:")
        Dim objItems As Object = objWMIService.InstancesOf("Win32_ComputerSystem")

        Dim obj As Object

        ' Each pass assigns the header afresh rather than appending, so if WMI returns several
        ' Win32_ComputerSystem instances only the last one's type, maker and model survive.
        For Each obj In objItems
            RichtextboxInformation = " ☆ Computer Info ☆  " & vbCrLf
            RichtextboxInformation = RichtextboxInformation & "***********************" & vbCrLf
            RichtextboxInformation = RichtextboxInformation & "机    型：" & obj.SystemType & vbCrLf
            RichtextboxInformation = RichtextboxInformation & "品    牌：" & obj.Manufacturer & vbCrLf
            RichtextboxInformation = RichtextboxInformation & "型    号：" & obj.Model & vbCrLf
        Next

        '获取硬盘序列号
        Dim m_Temp As Byte() = New Byte(31) {}
        ' DiskID32 is passed the first element of each buffer, and the loop below reads exactly 32
        ' bytes from each, so both buffers must keep this size.
        Dim m_Serial As Byte() = New Byte(31) {}
        Dim max As Int64

        Dim HD_Type As String = "" '硬盘型号
        Dim HD_No As String = "" '硬盘序号

        max = DiskID32(m_Temp(0), m_Serial(0))

        ' A zero return is taken as failure and leaves both strings empty. On success, zero bytes
        ' are skipped, so padding inside the buffers drops out rather than ending the string.
        If max <> 0 Then
            For i As Integer = 0 To 31
                HD_Type += IIf(m_Temp(i) <> 0, Chr(m_Temp(i)), "")
                HD_No += IIf(m_Serial(i) <> 0, Chr(m_Serial(i)), "")
            Next
        End If

        RichtextboxInformation = RichtextboxInformation + "硬盘型号：" + Trim(HD_Type) & vbCrLf
        RichtextboxInformation = RichtextboxInformation + "硬盘序号：" + Trim(HD_No) & vbCrLf

        Dim Machine_Identification_Code_1 As String = ""
        Dim Machine_Identification_Code_2 As String

        ' The serial is read from its last character backwards. An uppercase letter becomes a
        ' digit string from the tables below, and any other character is converted to its number
        ' through Str. Digits accumulate until there are at least 12, then are cut to 12.
        If Len(HD_No) > 0 Then '硬盘有唯一序号
            For aa = 0 To Len(Trim(HD_No)) - 1
                If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(Trim(HD_No), Len(Trim(HD_No)) - aa, 1)) > 0 Then '当前字符为大写字母

                    document1 = Mid(Trim(HD_No), Len(Trim(HD_No)) - aa, 1)
                    ' The four chains cover A–F, G–L, M–R and S–Z. Only one of them yields a
                    ' non-empty string for a given letter, so concatenating all four gives that
                    ' letter's code.
                    opcode = IIf(document1 = "A", "23", IIf(document1 = "B", "24", IIf(document1 = "C", "25", IIf(document1 = "D", "26", IIf(document1 = "E", "27", IIf(document1 = "F", "28", ""))))))
                    operand = IIf(document1 = "G", "29", IIf(document1 = "H", "30", IIf(document1 = "I", "31", IIf(document1 = "J", "32", IIf(document1 = "K", "27", IIf(document1 = "L", "33", ""))))))
                    oprand_w1 = IIf(document1 = "M", "34", IIf(document1 = "N", "35", IIf(document1 = "O", "36", IIf(document1 = "P", "37", IIf(document1 = "Q", "38", IIf(document1 = "R", "39", ""))))))
                    oprand_w2 = IIf(document1 = "S", "65", IIf(document1 = "T", "12", IIf(document1 = "U", "61", IIf(document1 = "V", "83", IIf(document1 = "W", "78", IIf(document1 = "X", "18", IIf(document1 = "Y", "16", IIf(document1 = "Z", "14", ""))))))))
                    Machine_Identification_Code_2 = opcode & operand & oprand_w1 & oprand_w2

                Else

                    ' For a digit character such as "7", Str yields " 7" and Trim leaves "7", so
                    ' each digit contributes one character.
                    Machine_Identification_Code_2 = Trim(Str(Mid(Trim(HD_No), Len(Trim(HD_No)) - aa, 1)))

                End If

                Machine_Identification_Code_1 = Machine_Identification_Code_1 + Machine_Identification_Code_2

                If Len(Machine_Identification_Code_1) >= 12 Then

                    Machine_Identification_Code_1 = Mid(Machine_Identification_Code_1, 1, 12)
                    Exit For

                End If
            Next

            ' Worked example: serial "AB12" read backwards gives "2", "1", "B"→"24", "A"→"23", so
            ' the loop ends with "212423". Being shorter than 12, it is padded with "637235" to
            ' "212423637235". A 12-character code starting with "0" is prefixed with "6", and the
            ' Else branch then takes the last 12 characters, which are the 12 before the prefix.
            If Mid(Machine_Identification_Code_1, 1, 1) = "0" Then
                Machine_Identification_Code_1 = "6" & Machine_Identification_Code_1
            End If
            If Len(Machine_Identification_Code_1) < 12 Then
                Machine_Identification_Code_1 = Mid(Machine_Identification_Code_1 & "637235", 1, 12)
            Else
                Machine_Identification_Code_1 = Machine_Identification_Code_1.Substring(Len(Machine_Identification_Code_1) - 12, 12)
            End If
            RichtextboxInformation = RichtextboxInformation & "机 器 码：" & Machine_Identification_Code_1 & vbCrLf
        Else
            ' With no serial the fixed digits are only displayed; Machine_Identification_Code_1 is
            ' still empty, so TextBox7 below receives an empty string.
            RichtextboxInformation = RichtextboxInformation & "机 器 码：261542655686" & Machine_Identification_Code_1 & vbCrLf
        End If

        RichtextboxInformation = RichtextboxInformation & "注 册 码：    " & vbCrLf

        '显示信息
        RichTextBox1.Text = RichtextboxInformation

        ' TextBox7 holds the machine code that both the registration-code derivation below and the
        ' remote lookup read.
        TextBox7.Text = Machine_Identification_Code_1

        Dim aaa1 As Integer = 0

        Dim vba1, vba2, vba3, vba4, vba5, vba6, vba7, vba8, vba9 As String

        vba1 = ""
        vba2 = ""
        vba3 = ""
        vba4 = ""
        vba5 = ""
        vba6 = ""
        vba7 = ""
        vba8 = ""
        vba9 = ""

        ' These defaults make the later comparison fail when the local table has no matching row:
        ' Label34 keeps a fixed string and Label35 stays empty.
        Label34.Text = "LM68L89KS99MM18"
        Label35.Text = ""

        Using cnn As New OleDbConnection _
          ("Provider=Microsoft.Jet.OLEDB.4.0;" & _
           "Data Source=" & Application.StartupPath & "\dat\dat.mdb;" & "Persist Security Info=False;Jet OLEDB:Database Password='<database-password>'")

            cnn.Open()

            ' Only the first row read is used, because the loop ends with Exit While after one
            ' pass.
            Dim cmd As New OleDbCommand("Select * From dgqk Where 科目类别='二级VFP'", cnn)

            Dim dbr As OleDbDataReader = cmd.ExecuteReader

            My.Application.DoEvents()

            While dbr.Read

                If Trim(dbr("订购内容")) = "二级VFP课堂及模拟" Then

                    ' For the classroom-and-simulation subscription, the derivation works on the
                    ' machine code divided by 3 and written out by Str. Single characters of that
                    ' text map to letters: 1 and 6 to L, 2 to M, 3 and 4 to X, 5 to C, 7 to S, 8
                    ' and 9 to G, 0 to Y. A decimal point or a position past the end gives Val 0
                    ' and so Y.
                    vba2 = IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 2, 1)) = 0, "Y", "A"))))))))))
                    vba4 = IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 4, 1)) = 0, "Y", "A"))))))))))
                    vba6 = IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)) = 0, "Y", "A"))))))))))
                    vba7 = IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 7, 1)) = 0, "Y", "A"))))))))))
                    vba8 = IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 8, 1)) = 0, "Y", "A"))))))))))

                    ' Other characters become numbers by subtraction; for example, a first
                    ' character of 3 gives "VF77" and a third character of 3 gives 57. vba9 reads
                    ' the sixth character, the same one vba6 maps to a letter. The pieces are
                    ' joined in the order 1, 4, 3, 2, 5, 8, 7, 6, 9.
                    vba1 = "VF" & CStr(80 - Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 1, 1)))
                    vba3 = CStr(60 - Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 3, 1)))
                    vba5 = CStr(90 - Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 5, 1)))
                    vba9 = CStr(30 - Val(Mid(Trim(Str(Val(TextBox7.Text) / 3)), 6, 1)))

                    Label34.Text = vba1 & vba4 & vba3 & vba2 & vba5 & vba8 & vba7 & vba6 & vba9
                    ' The row's stored code goes to Label35, and after the connection closes it is
                    ' compared with the computed Label34.
                    Label35.Text = Trim(dbr("注册码").ToString)

                    ' ComboBox2.Text records which subscription matched and is later the 订购内容
                    ' parameter of the remote query. ToolStripButton4 is shown here and hidden in
                    ' the simulation-only branch.
                    ComboBox2.Text = "二级VFP课堂及模拟"
                    Me.Text = "易达全国计算机等级考试二级VFP操作 2015.01版  课堂及模拟"
                    ToolStripButton4.Visible = True
                    ToolStripSeparator4.Visible = True

                    aaa1 = 6

                Else

                    If Trim(dbr("订购内容")) = "二级VFP模拟" Then

                        ' For the simulation-only subscription, the machine code itself is used.
                        ' Str converts the text to a number and back, so a leading zero is dropped
                        ' and the later characters shift one position left.
                        vba2 = IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 2, 1)) = 0, "Y", "A"))))))))))
                        vba4 = IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 4, 1)) = 0, "Y", "A"))))))))))
                        vba6 = IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 6, 1)) = 0, "Y", "A"))))))))))
                        vba7 = IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 7, 1)) = 0, "Y", "A"))))))))))
                        vba8 = IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 1, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 2, "M", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 3, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 4, "X", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 5, "C", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 6, "L", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 7, "S", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 8, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 9, "G", IIf(Val(Mid(Trim(Str(TextBox7.Text)), 8, 1)) = 0, "Y", "A"))))))))))

                        ' The same letter table applies, but the third character is subtracted
                        ' from 30 rather than 60. The pieces keep their natural order 1 to 8, and
                        ' the fixed suffix "MN" ends the code.
                        vba1 = "VF" & Trim(Str(80 - Val(Mid(Trim(Str(TextBox7.Text)), 1, 1))))
                        vba3 = Trim(Str(30 - Val(Mid(Trim(Str(TextBox7.Text)), 3, 1))))
                        vba5 = Trim(Str(90 - Val(Mid(Trim(Str(TextBox7.Text)), 5, 1))))

                        Label34.Text = vba1 & vba2 & vba3 & vba4 & vba5 & vba6 & vba7 & vba8 & "MN"
                        Label35.Text = Trim(dbr("注册码").ToString)

                        ComboBox2.Text = "二级VFP模拟"
                        Me.Text = "易达全国计算机等级考试二级VFP操作 2015.01版  模拟"
                        ToolStripButton4.Visible = False
                        ToolStripSeparator4.Visible = False

                        aaa1 = 6

                    Else

                        ' Any other subscription content sets a fixed Label35 and leaves Label34
                        ' at its default, so the two differ and the comparison fails.
                        Label35.Text = "YD16F18HG99XX18"

                    End If

                End If

                ' The user name and student ID are taken from the row whatever its content.
                ' Label38 and Label39 become the remote query's ID and name parameters, and Label2
                ' decides the branch below. With no row, Label2 keeps its earlier text.
                Label2.Text = "用户名称：" & Trim(dbr("用户名称").ToString)
                Label38.Text = dbr("学员ID")
                Label39.Text = Trim(dbr("用户名称").ToString)

                My.Application.DoEvents()

                Exit While

            End While

            dbr.Close()
            dbr = Nothing

            cnn.Close()

        End Using


        ' Equal codes unlock the form at once, with no network access.
        If Label35.Text = Label34.Text Then

            LinkLabel3.Visible = False

            ToolStrip1.Visible = True
            Label2.Visible = True
            Me.Enabled = True
            GroupBox3.Visible = False

            Exit Sub
        Else

            LinkLabel3.Visible = True

            ' Any user name other than the trial one is treated as a pending registration and
            ' checked against the remote server.
            If Label2.Text <> "用户名称：试用用户" Then

                LinkLabel3.Width = 125
                LinkLabel3.Text = "◇等待审核注册中◇"

                ' The handler is armed only from here, so any failure in connecting to, querying
                ' or reading the remote server jumps to L0.
                On Error GoTo L0

                Dim aaa As Integer = 0

                Using cnnn As New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=registry.example;database=ydxxwz;uid=root;pwd=<database-password>")

                    cnnn.Open()

                    ' The sleeps and DoEvents calls run on the UI thread; they pause the work
                    ' while letting the window repaint.
                    Threading.Thread.Sleep(1000)

                    My.Application.DoEvents()

                    ' A row is found only if the remote table holds a registration code longer
                    ' than two characters for this subscription, user name and ID. ODBC
                    ' placeholders are positional, so the three AddWithValue calls must stay in
                    ' this order; the @p names play no part in matching.
                    Dim cmd1 As New OdbcCommand("select * from dgqk where 科目类别='二级VFP' And 订购内容=? And 用户名称=? And LENGTH(trim(注册码))>2 And 学员ID=?", cnnn)
                    cmd1.Parameters.AddWithValue("@p1", ComboBox2.Text)
                    cmd1.Parameters.AddWithValue("@p2", Label39.Text)
                    cmd1.Parameters.AddWithValue("@p3", Label38.Text)

                    Dim dbr1 As OdbcDataReader = cmd1.ExecuteReader

                    My.Application.DoEvents()

                    Threading.Thread.Sleep(1000)

                    ' aaa stays 0 when no row exists. It becomes 6 when a row exists and its 激活号
                    ' equals this machine code, and 7 when the 激活号 differs. Label35 takes the
                    ' remote code in both found cases.
                    While dbr1.Read

                        aaa = 6
                        Label35.Text = Trim(dbr1("注册码").ToString)

                        My.Application.DoEvents()

                        If Trim(TextBox7.Text) <> Trim(dbr1("激活号").ToString) Then

                            aaa = 7

                        End If

                        My.Application.DoEvents()

                        Exit While

                    End While

                    My.Application.DoEvents()

                    dbr1.Close()
                    dbr1 = Nothing

                    cnnn.Close()

                End Using

                ' Only state 6 compares the remote code with the locally derived Label34. On a
                ' match the form is unlocked, a notice is shown, and End stops the process. The
                ' remote code lives only in Label35 and is not written to the local file here.
                If aaa = 6 Then '已为本机分配了软件权限且权限完全相同

                    If Label35.Text <> Label34.Text Then

                        LinkLabel3.Visible = True

                        MsgBox("本台计算机现在没有使用全部软件功能权限，" & vbCrLf & vbCrLf & "原因可能是因为您之前提供的机器码有误或其它情况！" & vbCrLf & vbCrLf & "请QQ（10000001）联系我为您解决   电话：13800000000", 48, "提示信息")

                    Else

                        ToolStrip1.Visible = True
                        Label2.Visible = True
                        Me.Enabled = True
                        GroupBox3.Visible = False
                        MsgBox("●恭喜，已为您开放了本机使用软件全部功能权限。可现在不能使用！" & vbCrLf & vbCrLf & "因为您现在安装的是试用版软件， 请抓紧到您申请时填写的QQ邮箱下载为您发送的完整版软件，覆盖安装后运行并进入◇软件注册◇窗口输入用户名和密码验证身份后使用全部功能。" & vbCrLf & vbCrLf & "如果在您的QQ邮箱中没有找到为您发送的完整版软件，请联系易达客服（QQ:10000002）为您发送！", 48, "重要提示信息")

                        End

                    End If

                Else

                    ' State 0 shows no message and just unlocks the form below.
                    If aaa = 7 Then

                        MsgBox("检测到销售商已您发送注册信息，但发现本机无法注册成功。" & vbCrLf & vbCrLf & "原因可能是因为您之前提供的机器码有误或本台计算机不是您初次申请权限的计算机！" & vbCrLf & vbCrLf & "易达软件业务QQ：10000001     电话：13800000000", 48, "提示信息")

                    End If

                End If

                ToolStrip1.Visible = True
                Label2.Visible = True
                Me.Enabled = True
                GroupBox3.Visible = False
                Exit Sub

' Reached only through the error handler armed above. The unlock steps mirror the normal exit, so
' a network failure still leaves the form usable and removes the busy panel.
L0:
                ToolStrip1.Visible = True
                Label2.Visible = True
                Me.Enabled = True
                GroupBox3.Visible = False
                MsgBox("等待审核注册期间请保证网络连接正常，这样每次进入软件都会自动" & vbCrLf & vbCrLf & "检查权限开放情况，以便及时为您赋本机使用全部权限！", 48, "提示信息")

                Exit Sub

            Else ' 显示促销信息
                ' Trial path: the link text, name and toolbar button are set before any network
                ' work, so they hold even if the promotion lookup fails.
                LinkLabel3.Width = 83
                LinkLabel3.Text = "◇软件注册◇"
                Label2.Text = "用户名称：试用用户"

                ToolStripButton4.Visible = True
                ToolStripSeparator4.Visible = True

                ' Errors in the promotion lookup jump to L1, which only unlocks the form and shows
                ' no message.
                On Error GoTo L1

                Using cnnn As New OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=registry.example;database=ydxxwz;uid=root;pwd=<database-password>")

                    cnnn.Open()

                    Threading.Thread.Sleep(1000)

                    My.Application.DoEvents()

                    Dim cmd1 As New OdbcCommand("select * from djkm where 科目类别='二级VFP' And 科目名称='二级VFP课堂及模拟'", cnnn)

                    Dim dbr1 As OdbcDataReader = cmd1.ExecuteReader

                    My.Application.DoEvents()

                    Threading.Thread.Sleep(500)

                    While dbr1.Read

                        ' Only the first row is read, and text of two characters or fewer hides
                        ' Label48. If no row is returned, Label48 keeps its current visibility.
                        If Len(Trim(dbr1("促销信息").ToString)) > 2 Then
                            Label48.Text = Trim(dbr1("促销信息").ToString)
                            Label48.Visible = True
                        Else
                            Label48.Visible = False
                        End If

                        Exit While

                    End While

                    My.Application.DoEvents()

                    dbr1.Close()
                    dbr1 = Nothing

                    cnnn.Close()

                End Using

                ToolStrip1.Visible = True
                Label2.Visible = True
                Me.Enabled = True
                GroupBox3.Visible = False

                Exit Sub
L1:
                ToolStrip1.Visible = True
                Label2.Visible = True
                Me.Enabled = True
                GroupBox3.Visible = False
                ToolStrip1.Visible = True
                Label2.Visible = True
                Me.Enabled = True
                GroupBox3.Visible = False

                Exit Sub

            End If


        End If

    End Sub
End Class
