' The designer part of the mock exam window: Panel12 holds the questions being answered and the
' link to the candidate folder; Panel5 holds the results that ExamForm lays out after grading.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ksmn
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.RichTextBox8 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox9 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox10 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox11 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox12 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox13 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        '
        'Panel5: results, drawn over Panel12 once shown
        '
        Me.Panel5.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton6, Me.Label60, Me.DataGridView1, Me.Label50, Me.Label56, Me.Label57, Me.Label58, Me.Label59, Me.RichTextBox8, Me.Panel6})
        Me.Panel5.Location = New System.Drawing.Point(2, 0)
        Me.Panel5.Size = New System.Drawing.Size(955, 535)
        Me.Panel5.Visible = False
        Me.RadioButton6.Text = "选择题"
        Me.RadioButton6.Location = New System.Drawing.Point(3, 3)
        Me.Label60.Location = New System.Drawing.Point(110, 7)
        Me.Label60.Size = New System.Drawing.Size(480, 16)
        Me.DataGridView1.Location = New System.Drawing.Point(3, 28)
        Me.DataGridView1.Size = New System.Drawing.Size(330, 500)
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.Label50.Location = New System.Drawing.Point(600, 7)
        Me.Label50.Size = New System.Drawing.Size(200, 16)
        Me.Label56.Location = New System.Drawing.Point(340, 28)
        Me.Label57.Location = New System.Drawing.Point(440, 28)
        Me.Label58.Location = New System.Drawing.Point(540, 28)
        Me.Label59.Location = New System.Drawing.Point(640, 28)
        Me.RichTextBox8.Location = New System.Drawing.Point(340, 52)
        Me.RichTextBox8.Size = New System.Drawing.Size(610, 80)
        Me.Panel6.AutoScroll = True
        Me.Panel6.Controls.AddRange(New System.Windows.Forms.Control() {Me.RichTextBox9, Me.PictureBox5, Me.RichTextBox10, Me.PictureBox6, Me.RichTextBox11, Me.PictureBox7, Me.RichTextBox12, Me.PictureBox8, Me.RichTextBox13})
        Me.Panel6.Location = New System.Drawing.Point(340, 136)
        Me.Panel6.Size = New System.Drawing.Size(610, 392)
        Me.RichTextBox9.Width = 592
        Me.RichTextBox10.Width = 592
        Me.RichTextBox11.Width = 592
        Me.RichTextBox12.Width = 592
        Me.RichTextBox13.Width = 592
        Me.RichTextBox13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox5.Visible = False
        Me.PictureBox6.Visible = False
        Me.PictureBox7.Visible = False
        Me.PictureBox8.Visible = False
        '
        'Panel12: the questions being answered
        '
        Me.Panel12.Controls.AddRange(New System.Windows.Forms.Control() {Me.LinkLabel1, Me.DataGridView2})
        Me.Panel12.Location = New System.Drawing.Point(2, 0)
        Me.Panel12.Size = New System.Drawing.Size(955, 535)
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 3)
        Me.LinkLabel1.Size = New System.Drawing.Size(600, 18)
        Me.DataGridView2.Location = New System.Drawing.Point(3, 24)
        Me.DataGridView2.Size = New System.Drawing.Size(945, 505)
        Me.DataGridView2.AllowUserToAddRows = False
        '
        'ksmn
        '
        Me.ClientSize = New System.Drawing.Size(960, 540)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel12)
        Me.Name = "ksmn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "模拟考试"
    End Sub
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox8 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox9 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox10 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox11 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox12 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox13 As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
End Class
