' The designer part of the main window: it creates and lays out the controls that the MainForm
' pieces use: the toolbar, the list panel, the wait box, the registration panel and the status row.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
        ' Mono keeps the child windows disabled when main_Load disables a form whose handle Show
        ' is still creating; made here, the handle is there before Load.
        CreateHandle()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.ToolStripButton2.Text = "笔试题"
        Me.ToolStripButton3.Text = "上机题"
        Me.ToolStripTextBox1.Text = "模拟考试"
        Me.ToolStripTextBox1.ReadOnly = True
        ' Mono raises no item Click for a click in the hosted text box.
        AddHandler Me.ToolStripTextBox1.TextBox.Click, Sub() Me.ToolStripTextBox1.PerformClick()
        Me.ToolStripButton4.Text = "视频课堂"
        Me.ToolStripButton5.Text = "帮助"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripTextBox1, Me.ToolStripSeparator4, Me.ToolStripButton4, Me.ToolStripButton5})
        Me.Controls.Add(Me.ToolStrip1)
        Me.GroupBox1.SetBounds(2, 26, 720, 330)
        Me.GroupBox1.Text = ""
        Me.Controls.Add(Me.GroupBox1)
        Me.Label3.SetBounds(8, 14, 300, 18)
        Me.Label3.Text = "  笔 试 题 章 节 选 择  "
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.ListView1.SetBounds(8, 36, 560, 250)
        Me.ListView1.View = System.Windows.Forms.View.List
        Me.ListView1.MultiSelect = False
        Me.GroupBox1.Controls.Add(Me.ListView1)
        Me.TreeView1.SetBounds(8, 36, 560, 250)
        Me.TreeView1.Visible = False
        Me.TreeView1.ImageList = Me.ImageList2
        Me.GroupBox1.Controls.Add(Me.TreeView1)
        Me.Label36.SetBounds(8, 290, 560, 18)
        Me.Label36.Text = ""
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.RadioButton3.SetBounds(580, 36, 130, 20)
        Me.RadioButton3.Text = "课堂一"
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.RadioButton4.SetBounds(580, 60, 130, 20)
        Me.RadioButton4.Text = "课堂二"
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.Button3.SetBounds(580, 100, 130, 28)
        Me.Button3.Text = "进入学习"
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.Button1.SetBounds(580, 136, 130, 28)
        Me.Button1.Text = "学习论坛"
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.LinkLabel1.SetBounds(580, 172, 130, 18)
        Me.LinkLabel1.Text = "版本更新检测"
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.LinkLabel2.SetBounds(580, 196, 130, 18)
        Me.LinkLabel2.Text = "QQ联系"
        Me.GroupBox1.Controls.Add(Me.LinkLabel2)
        Me.LinkLabel4.SetBounds(580, 220, 130, 18)
        Me.LinkLabel4.Text = "订购软件"
        Me.GroupBox1.Controls.Add(Me.LinkLabel4)
        Me.Button4.SetBounds(580, 250, 130, 28)
        Me.Button4.Text = "关  闭"
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox2.SetBounds(2, 26, 720, 330)
        Me.GroupBox2.Text = ""
        Me.GroupBox2.Visible = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Button2.SetBounds(580, 250, 130, 28)
        Me.Button2.Text = "返  回"
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox3.SetBounds(120, 100, 480, 160)
        Me.GroupBox3.Text = ""
        Me.GroupBox3.Visible = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Label5.SetBounds(10, 20, 460, 90)
        Me.Label5.Text = ""
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.Button5.SetBounds(120, 120, 110, 28)
        Me.Button5.Text = "申请更新"
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.Button6.SetBounds(250, 120, 110, 28)
        Me.Button6.Text = "关  闭"
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox4.SetBounds(2, 26, 720, 330)
        Me.GroupBox4.Text = "软件注册"
        Me.GroupBox4.Visible = False
        Me.Controls.Add(Me.GroupBox4)
        Me.RadioButton1.SetBounds(10, 18, 150, 20)
        Me.RadioButton1.Text = "已注册用户恢复"
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.RadioButton2.SetBounds(170, 18, 150, 20)
        Me.RadioButton2.Text = "新用户注册"
        Me.GroupBox4.Controls.Add(Me.RadioButton2)
        Me.Label37.SetBounds(330, 18, 200, 18)
        Me.Label37.Text = "等待审核注册中"
        Me.Label37.Visible = False
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.Panel2.SetBounds(0, 42, 480, 280)
        Me.GroupBox4.Controls.Add(Me.Panel2)
        Me.ComboBox3.SetBounds(90, 10, 200, 20)
        Me.Panel2.Controls.Add(Me.ComboBox3)
        Me.TextBox1.SetBounds(90, 40, 200, 20)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.TextBox2.SetBounds(90, 70, 200, 20)
        Me.TextBox2.PasswordChar = "*"c
        Me.Panel2.Controls.Add(Me.TextBox2)
        Me.Button7.SetBounds(90, 100, 100, 28)
        Me.Button7.Text = "验证恢复"
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Label41.SetBounds(200, 105, 200, 18)
        Me.Label41.Text = ""
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel3.SetBounds(0, 42, 480, 280)
        Me.Panel3.Visible = False
        Me.GroupBox4.Controls.Add(Me.Panel3)
        Me.ComboBox2.SetBounds(90, 5, 200, 20)
        Me.Panel3.Controls.Add(Me.ComboBox2)
        Me.Label32.SetBounds(300, 8, 80, 18)
        Me.Label32.Text = "（40元）"
        Me.Panel3.Controls.Add(Me.Label32)
        Me.TextBox4.SetBounds(90, 32, 200, 20)
        Me.Panel3.Controls.Add(Me.TextBox4)
        Me.TextBox6.SetBounds(90, 58, 200, 20)
        Me.TextBox6.PasswordChar = "*"c
        Me.Panel3.Controls.Add(Me.TextBox6)
        Me.TextBox5.SetBounds(90, 84, 200, 20)
        Me.TextBox5.PasswordChar = "*"c
        Me.Panel3.Controls.Add(Me.TextBox5)
        Me.TextBox3.SetBounds(90, 110, 200, 20)
        Me.Panel3.Controls.Add(Me.TextBox3)
        Me.TextBox8.SetBounds(90, 136, 200, 20)
        Me.Panel3.Controls.Add(Me.TextBox8)
        Me.TextBox10.SetBounds(90, 162, 200, 20)
        Me.Panel3.Controls.Add(Me.TextBox10)
        Me.TextBox9.SetBounds(90, 188, 200, 20)
        Me.Panel3.Controls.Add(Me.TextBox9)
        Me.TextBox12.SetBounds(90, 214, 200, 20)
        Me.Panel3.Controls.Add(Me.TextBox12)
        Me.Button8.SetBounds(90, 242, 90, 28)
        Me.Button8.Text = "确  定"
        Me.Panel3.Controls.Add(Me.Button8)
        Me.Button9.SetBounds(190, 242, 90, 28)
        Me.Button9.Text = "删  除"
        Me.Button9.Visible = False
        Me.Panel3.Controls.Add(Me.Button9)
        Me.Button10.SetBounds(600, 290, 100, 28)
        Me.Button10.Text = "返  回"
        Me.GroupBox4.Controls.Add(Me.Button10)
        Me.RichTextBox1.SetBounds(490, 42, 220, 180)
        Me.GroupBox4.Controls.Add(Me.RichTextBox1)
        Me.TextBox7.SetBounds(490, 228, 220, 20)
        Me.GroupBox4.Controls.Add(Me.TextBox7)
        Me.Label38.SetBounds(490, 254, 100, 18)
        Me.Label38.Text = ""
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.Label39.SetBounds(600, 254, 110, 18)
        Me.Label39.Text = ""
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.ComboBox1.SetBounds(2, 362, 160, 20)
        Me.Controls.Add(Me.ComboBox1)
        Me.Label2.SetBounds(170, 364, 220, 18)
        Me.Label2.Text = "用户名称：试用用户"
        Me.Controls.Add(Me.Label2)
        Me.LinkLabel3.SetBounds(400, 364, 125, 18)
        Me.LinkLabel3.Text = "◇软件注册◇"
        Me.Controls.Add(Me.LinkLabel3)
        Me.Label48.SetBounds(530, 364, 190, 18)
        Me.Label48.Text = ""
        Me.Label48.Visible = False
        Me.Controls.Add(Me.Label48)
        Me.Label34.SetBounds(0, 0, 0, 0)
        Me.Label34.Text = ""
        Me.Label34.Visible = False
        Me.Controls.Add(Me.Label34)
        Me.Label35.SetBounds(0, 0, 0, 0)
        Me.Label35.Text = ""
        Me.Label35.Visible = False
        Me.Controls.Add(Me.Label35)
        Me.ClientSize = New System.Drawing.Size(726, 392)
        Me.Name = "MainForm"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
