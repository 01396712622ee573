' The mock exam window that ExamForm's countdown bar hides, shows and grades: Panel12 lists the
' questions ExamMenuForm drew into ls in BST.mdb, each answer typed there is stored in 考生答案,
' and LinkLabel1 names the candidate folder C:\WEXAM\2766 plus the last four characters of the
' exam number, which ExamForm hands to the grader.
Imports System.Data.OleDb

Public Class ksmn
    Private Sub ksmn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LinkLabel1.Text = "考生文件夹C:\WEXAM\2766" & Microsoft.VisualBasic.Right(ExamMenuForm.Label5.Text, 4)
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<db-password>'")
        Dim ds As New DataSet
        Using conn
            conn.Open()
            Dim da As New OleDbDataAdapter("Select 编号,内容,考生答案 From ls Order By 序号 Asc", conn)
            da.Fill(ds, "ls")
        End Using
        DataGridView2.DataSource = ds.Tables("ls")
    End Sub

    Private Sub DataGridView2_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        If e.RowIndex < 0 Or e.ColumnIndex <> 2 Then Exit Sub
        Using conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<db-password>'")
            conn.Open()
            Dim cmd As New OleDbCommand("Update ls Set 考生答案=? Where 编号=?", conn)
            cmd.Parameters.AddWithValue("考生答案", DataGridView2.Rows(e.RowIndex).Cells(2).Value)
            cmd.Parameters.AddWithValue("编号", DataGridView2.Rows(e.RowIndex).Cells(0).Value)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Closing the results ends the exam: the menu and the countdown bar close and main is shown.
    ' ExamForm's own ksmn.Close() before the results are laid out leaves them open.
    Private Sub ksmn_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not Panel5.Visible Then Exit Sub
        ExamMenuForm.Close()
        ExamForm.Close()
        MainForm.Show()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Shell("Explorer """ & Mid(LinkLabel1.Text, 6) & """", AppWinStyle.NormalFocus)
    End Sub
End Class
