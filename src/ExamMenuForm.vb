' Prepares a practice session for the candidate whose exam number is shown in Label5. Confirming
' either opens a resume panel, when the candidate's folder under C:\WEXAM already exists, or
' unpacks the candidate's archive and refills the working table ls in BST.mdb with a random draw:
' ten rows from ggjc plus a fixed quota per chapter from vfp_xzt. The redraw link empties that
' folder and repeats the same unpacking and drawing, while resuming skips both. Each path that
' starts a session copies Label5 and Label6 into ExamForm, hides this form and shows ExamForm. A
' hidden button renumbers the ID column of access_xzt chapter by chapter.
Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Label5 and Label6 start empty in the designer and must hold the exam number and the name before
''' Confirm is used; Label5's first and last four characters are sliced into file paths, and shorter
''' text gives shorter slices without raising an error.
''' </summary>
Public Class ExamMenuForm
    ''' <summary>
    ''' Deletes every file and subfolder beneath DirName but leaves DirName itself in place. A
    ''' failure is caught at the level where it happens, written to the console, and ends the rest
    ''' of that level's work.
    ''' </summary>
    Public Sub DelDirectory(ByVal DirName As String)
        Try
            Dim AllFiles() As String = Directory.GetFiles(DirName)
            For Each fileName As String In AllFiles
                File.Delete(fileName)
            Next
            Dim AllDirs() As String = Directory.GetDirectories(DirName)
            For Each Dir As String In AllDirs
                ' Children are emptied first because Directory.Delete without the recursive flag
                ' throws on a folder that still has contents.
                DelDirectory(Dir)
                Directory.Delete(Dir)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DoEvents lets the close be processed before the form instance main is shown again.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Application.DoEvents()
        MainForm.Show()
    End Sub

    ''' <summary>
    ''' Confirm handler: resumes or starts a session depending on whether the candidate's folder
    ''' already exists.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The folder is "C:\WEXAM\2766" plus the last four characters of Label5; for a Label5
        ' ending in "0042" it checks C:\WEXAM\27660042, and its presence is taken as an unfinished
        ' session.
        If Directory.Exists("C:\WEXAM\2766" & Microsoft.VisualBasic.Right(Label5.Text, 4)) = True Then
            ' The designer places the panel at (264,50), and at 356 wide it would run past the
            ' 481-wide client area, so it is moved over the login fields before being shown.
            GroupBox1.Left = 62
            GroupBox1.Top = 62
            GroupBox1.Visible = True
        Else
            Dim rarCommand As String
            Dim processId As Long
            Dim conn As New OleDb.OleDbConnection()
            Dim writeCmd As OleDbCommand
            Dim cmd As OleDbCommand
            Dim cmd1 As OleDbCommand
            Dim drr As OleDbDataReader = Nothing
            Dim da As OleDb.OleDbDataAdapter
            Dim dset As DataSet
            Dim dtb As DataTable
            Dim i As Integer
            Dim T As Integer
            Dim I_J As Integer
            Dim dd As String
            Dim dataread As OleDbDataReader
            ' The archive is dat\ plus the first four and last four characters of Label5 with
            ' ".rar"; the rar switches extract with stored paths (x, -r), overwrite without asking
            ' (-o+ -y), run in the background (-ibck), take the archive password from -p and write
            ' under c:\.
            rarCommand = """" & Application.StartupPath & "\Rar.exe"" x """ & Application.StartupPath & "\dat\" & Microsoft.VisualBasic.Left(Label5.Text, 4) & Microsoft.VisualBasic.Right(Label5.Text, 4) & ".rar"" -p<ARCHIVE_PASSWORD> -r -o+ -ibck -y c:\"
            ' Shell returns the started program's task ID at once without waiting, so extraction
            ' can still be running while the database work below proceeds.
            processId = Shell(rarCommand, AppWinStyle.Hide)
            Application.DoEvents()
            ' One Jet 4.0 connection to the password-protected BST.mdb in the dat folder serves
            ' every count, select and insert in this handler.
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<DB_PASSWORD>'"
            conn.Open()
            Application.DoEvents()
            ' Emptying ls first makes the new draw replace the previous session's questions; the
            ' statement runs through ExecuteReader, and closing that reader at once frees the
            ' connection for the next command.
            writeCmd = New OleDbCommand("Delete From ls", conn)
            drr = writeCmd.ExecuteReader
            Application.DoEvents()
            drr.Close()
            drr = Nothing
            ' The whole ggjc table is loaded only to get its row count and to drive the loop; the
            ' chosen rows are fetched again one by one by ID.
            cmd = New OleDb.OleDbCommand("select * from ggjc", conn)
            cmd.CommandType = CommandType.Text
            da = New OleDb.OleDbDataAdapter
            Application.DoEvents()
            da.SelectCommand = cmd
            dset = New DataSet
            dset.Clear()
            da.Fill(dset, "ggjc")
            dtb = dset.Tables("ggjc")
            I_J = 0 : dd = "" : i = 0
            Dim dtCount As Integer
            Dim row As Object
            dtCount = dtb.Rows.Count
            ' Randomize seeds Rnd from the system timer, so separate sessions get different
            ' sequences.
            Randomize()
            For Each row In dtb.Rows
                ' Rnd's argument, the row's ID, matters only by its sign: positive continues the
                ' sequence, zero repeats the last value, negative reseeds. The result in [0,1) is
                ' scaled to 1..row count; with 20 rows and Rnd 0.37 it is Int(7.4 + 1) = 8, which
                ' is then used as an ID, so ggjc IDs are expected to run from 1 to the row count.
                i = Int(Rnd(row("ID")) * dtCount + 1)
                ' dd is a comma-prefixed list such as ",8,3" of indexes already taken; an index
                ' found in it is skipped and does not count.
                If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                    ' I_J counts accepted indexes, not inserted rows, so an index with no matching
                    ' row still uses up one of the ten places.
                    I_J = I_J + 1
                    cmd1 = New OleDbCommand("Select * From ggjc Where ID=" & i, conn)
                    drr = cmd1.ExecuteReader
                    Application.DoEvents()
                    Do While drr.Read
                        ' The six copied fields go in as positional "?" parameters whose order
                        ' must match the column list, since OleDb binds by position and ignores
                        ' the names; 考生答案 starts empty, 序号 at 0, and ID takes the drawn index.
                        writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                        ' IIf evaluates both branches before choosing; a null 编号 becomes "0" and
                        ' any other null field becomes "", so every parameter is a string.
                        writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                        writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                        writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                        writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                        writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                        writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                        ' The insert runs through ExecuteReader, and the reader is closed straight
                        ' away before the command is dropped.
                        dataread = writeCmd.ExecuteReader
                        Application.DoEvents()
                        dataread.Close()
                        dataread = Nothing
                        writeCmd.Cancel()
                        writeCmd = Nothing
                    Loop
                    drr.Close()
                    drr = Nothing
                    cmd1.Cancel()
                    cmd1 = Nothing
                    ' The index is recorded only after its rows are copied, which keeps it from
                    ' being drawn twice in this pass.
                    dd = dd & "," & Trim(Str(i))
                End If
                ' The pass ends at ten accepted indexes; with one try per ggjc row, repeated draws
                ' can end the loop with fewer than ten.
                If I_J = 10 Then
                    Exit For
                End If
            Next
            cmd.Cancel()
            cmd = Nothing
            ' T from 1 to 9 picks vfp_xzt chapter codes '01' to '09'; chapter 2 is handled as the
            ' two codes '02_1' and '02_2', each with its own quota.
            For T = 1 To 9
                I_J = 0
                If T = 2 Then
                    ' The chapter's row count sets the draw range, so the IDs within a chapter are
                    ' expected to run from 1 to that count for each drawn index to hit a row.
                    cmd = New OleDbCommand("select count(*) as jls from vfp_xzt Where 章节='02_1'", conn)
                    drr = cmd.ExecuteReader
                    Do While drr.Read
                        dtCount = drr.Item("jls")
                    Loop
                    drr.Close()
                    drr = Nothing
                    I_J = 0                             '出题数
                    dd = ""                             '已排数
                    i = 0
                    Randomize()
                    ' At most one try per row in the chapter, so repeated draws can leave it under
                    ' quota; a count of 0 skips the loop and adds nothing.
                    For k = 1 To dtCount
                        ' With a chapter count of 12 and Rnd 0.5 this gives Int(6 + 1) = 7.
                        i = Int(Rnd() * dtCount + 1)
                        If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                            I_J = I_J + 1
                            ' The chapter filter plus the drawn ID selects the rows to copy; zero
                            ' rows copies nothing, several rows are all copied.
                            cmd = New OleDbCommand("Select * From vfp_xzt Where 章节='02_1' And ID=" & i, conn)
                            drr = cmd.ExecuteReader
                            Application.DoEvents()
                            Do While drr.Read
                                writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                                writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                                writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                                writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                                writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                                writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                                writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                                dataread = writeCmd.ExecuteReader
                                Application.DoEvents()
                                dataread.Close()
                                dataread = Nothing
                                writeCmd.Cancel()
                                writeCmd = Nothing
                            Loop
                            drr.Close()
                            drr = Nothing
                            cmd.Cancel()
                            cmd = Nothing
                            dd = dd & "," & Trim(Str(i))
                        End If
                        If I_J = 5 Then            '各类只出5道题
                            Exit For
                        End If
                    Next
                    ' The second part of chapter 2 repeats the same steps with its own count and a
                    ' fresh dd, so an index drawn in '02_1' may be drawn again here and refers to
                    ' a different row.
                    cmd = New OleDbCommand("select count(*) as jls from vfp_xzt Where 章节='02_2'", conn)
                    drr = cmd.ExecuteReader
                    Do While drr.Read
                        dtCount = drr.Item("jls")
                    Loop
                    drr.Close()
                    drr = Nothing
                    I_J = 0                             '出题数
                    dd = ""                             '已排数
                    i = 0
                    Randomize()
                    For k = 1 To dtCount
                        i = Int(Rnd() * dtCount + 1)
                        If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                            I_J = I_J + 1
                            cmd = New OleDbCommand("Select * From vfp_xzt Where 章节='02_2' And ID=" & i, conn)
                            drr = cmd.ExecuteReader
                            Application.DoEvents()
                            Do While drr.Read
                                writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                                writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                                writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                                writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                                writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                                writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                                writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                                dataread = writeCmd.ExecuteReader
                                Application.DoEvents()
                                dataread.Close()
                                dataread = Nothing
                                writeCmd.Cancel()
                                writeCmd = Nothing
                            Loop
                            drr.Close()
                            drr = Nothing
                            cmd.Cancel()
                            cmd = Nothing
                            dd = dd & "," & Trim(Str(i))
                        End If
                        ' Quota for '02_2' is two indexes.
                        If I_J = 2 Then
                            Exit For
                        End If
                    Next
                Else
                    ' "0" & Trim(Str(T)) builds the code: Str(3) is " 3" with a leading sign
                    ' space, Trim leaves "3", giving '03'.
                    cmd = New OleDbCommand("select count(*) as jls from vfp_xzt Where 章节='0" & Trim(Str(T)) & "'", conn)
                    drr = cmd.ExecuteReader
                    Do While drr.Read
                        dtCount = drr.Item("jls")
                    Loop
                    drr.Close()
                    drr = Nothing
                    ' dd is reset for every chapter, so indexes are only kept unique within one
                    ' chapter.
                    I_J = 0                             '出题数
                    dd = ""                             '已排数
                    i = 0
                    Randomize()
                    For k = 1 To dtCount
                        i = Int(Rnd() * dtCount + 1)
                        If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                            I_J = I_J + 1
                            cmd = New OleDbCommand("Select * From vfp_xzt Where 章节='0" & Trim(Str(T)) & "' And ID=" & i, conn)
                            drr = cmd.ExecuteReader
                            Application.DoEvents()
                            Do While drr.Read
                                writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                                writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                                writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                                writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                                writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                                writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                                writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                                dataread = writeCmd.ExecuteReader
                                Application.DoEvents()
                                dataread.Close()
                                dataread = Nothing
                                writeCmd.Cancel()
                                writeCmd = Nothing
                            Loop
                            drr.Close()
                            drr = Nothing
                            cmd.Cancel()
                            cmd = Nothing
                            dd = dd & "," & Trim(Str(i))
                        End If
                        dd = dd & "," & Trim(Str(i))
                        ' Quotas per code: '01' 3, '03' 4, '04' 4, '05' 2, '06' 4, '07' 3, '08' 2,
                        ' '09' 1; with '02_1' 5 and '02_2' 2 that makes at most 30 rows from
                        ' vfp_xzt, and 40 with the ten from ggjc.
                        If T = 1 Then
                            If I_J = 3 Then
                                Exit For
                            End If
                        ElseIf T = 3 Then
                            If I_J = 4 Then
                                Exit For
                            End If
                        ElseIf T = 4 Then
                            If I_J = 4 Then
                                Exit For
                            End If
                        ElseIf T = 5 Then
                            If I_J = 2 Then
                                Exit For
                            End If
                        ElseIf T = 6 Then
                            If I_J = 4 Then
                                Exit For
                            End If
                        ElseIf T = 7 Then
                            If I_J = 3 Then
                                Exit For
                            End If
                        ElseIf T = 8 Then
                            If I_J = 2 Then
                                Exit For
                            End If
                        ElseIf T = 9 Then
                            If I_J = 1 Then
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
            ' The shared connection is closed once every chapter is drawn, before the session is
            ' handed over.
            conn.Close()
            conn = Nothing
            ' Label5 and Label6 sit beside the 准考证号 and 考生姓名 captions and carry the exam number
            ' and name into ExamForm.
            ExamForm.Label5.Text = Label5.Text
            ExamForm.Label6.Text = Label6.Text
            Me.Hide()
            ExamForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Redraw: empties and removes the candidate folder, then re-extracts and redraws with the same
    ''' steps and quotas as the Confirm handler, so a change to the draw has to be made in both
    ''' handlers.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        '重新抽题
        Kill("C:\WEXAM\2766" & Microsoft.VisualBasic.Right(Label5.Text, 4) & "\*.*")
        Application.DoEvents()
        Dim rarCommand As String
        Dim processId As Long
        Dim conn As New OleDb.OleDbConnection()
        Dim writeCmd As OleDbCommand
        Dim cmd As OleDbCommand
        Dim cmd1 As OleDbCommand
        Dim drr As OleDbDataReader = Nothing
        Dim da As OleDb.OleDbDataAdapter
        Dim dset As DataSet
        Dim dtb As DataTable
        Dim i As Integer
        Dim T As Integer
        Dim I_J As Integer
        Dim dd As String
        Dim dataread As OleDbDataReader
        rarCommand = """" & Application.StartupPath & "\Rar.exe"" x """ & Application.StartupPath & "\dat\" & Microsoft.VisualBasic.Left(Label5.Text, 4) & Microsoft.VisualBasic.Right(Label5.Text, 4) & ".rar"" -p<ARCHIVE_PASSWORD> -r -o+ -ibck -y c:\"
        ' Directory.Delete without recursion needs an empty folder; Kill above removes only files,
        ' so a leftover subfolder makes this throw and ends the handler before anything is
        ' extracted or drawn.
        Directory.Delete("C:\WEXAM\2766" & Microsoft.VisualBasic.Right(Label5.Text, 4))
        ' Extraction recreates the candidate's files from the same archive, and as in the Confirm
        ' handler Shell does not wait for it to finish.
        processId = Shell(rarCommand, AppWinStyle.Hide)
        Application.DoEvents()
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<DB_PASSWORD>'"
        conn.Open()
        Application.DoEvents()
        ' ls is cleared so the redrawn questions do not mix with the unfinished session's rows and
        ' answers.
        writeCmd = New OleDbCommand("Delete From ls", conn)
        drr = writeCmd.ExecuteReader
        Application.DoEvents()
        drr.Close()
        drr = Nothing
        cmd = New OleDb.OleDbCommand("select * from ggjc", conn)
        cmd.CommandType = CommandType.Text
        da = New OleDb.OleDbDataAdapter
        Application.DoEvents()
        da.SelectCommand = cmd
        dset = New DataSet
        dset.Clear()
        ' The DataSet copy of ggjc supplies only the row count and the number of tries for the
        ' first pass.
        da.Fill(dset, "ggjc")
        dtb = dset.Tables("ggjc")

        I_J = 0 : dd = "" : i = 0
        Dim dtCount2 As Integer
        Dim row As Object
        dtCount2 = dtb.Rows.Count
        Randomize()
        For Each row In dtb.Rows
            ' The same scaling as in the Confirm handler maps Rnd to an ID from 1 to the ggjc row
            ' count.
            i = Int(Rnd(row("ID")) * dtCount2 + 1)
            If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                I_J = I_J + 1
                cmd1 = New OleDbCommand("Select * From ggjc Where ID=" & i, conn)
                drr = cmd1.ExecuteReader
                Application.DoEvents()
                Do While drr.Read
                    ' Each copied row starts with an empty 考生答案, so answers from the abandoned
                    ' session are not carried over.
                    writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                    writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                    writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                    writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                    writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                    writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                    writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                    dataread = writeCmd.ExecuteReader
                    Application.DoEvents()
                    dataread.Close()
                    dataread = Nothing
                    writeCmd.Cancel()
                    writeCmd = Nothing
                Loop
                drr.Close()
                drr = Nothing
                cmd1.Cancel()
                cmd1 = Nothing
                dd = dd & "," & Trim(Str(i))
            End If
            If I_J = 10 Then                       '共排10道
                Exit For
            End If
        Next
        cmd.Cancel()
        cmd = Nothing
        ' Same chapter schedule as in the Confirm handler: codes '01' to '09', with chapter 2
        ' split into '02_1' and '02_2'.
        For T = 1 To 9
            I_J = 0
            If T = 2 Then
                cmd = New OleDbCommand("select count(*) as jls from vfp_xzt Where 章节='02_1'", conn)
                drr = cmd.ExecuteReader
                Do While drr.Read
                    ' Only the last row read sets the count; count(*) returns a single row, so the
                    ' loop runs once.
                    dtCount2 = drr.Item("jls")
                Loop
                drr.Close()
                drr = Nothing
                I_J = 0                             '出题数
                dd = ""                             '已排数
                i = 0
                Randomize()
                For k = 1 To dtCount2
                    i = Int(Rnd() * dtCount2 + 1)
                    If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                        I_J = I_J + 1
                        cmd = New OleDbCommand("Select * From vfp_xzt Where 章节='02_1' AND ID=" & i, conn)
                        drr = cmd.ExecuteReader
                        Application.DoEvents()
                        Do While drr.Read
                            writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                            writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                            writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                            writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                            writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                            writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                            writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                            dataread = writeCmd.ExecuteReader
                            Application.DoEvents()
                            dataread.Close()
                            dataread = Nothing
                            writeCmd.Cancel()
                            writeCmd = Nothing
                        Loop
                        drr.Close()
                        drr = Nothing
                        cmd.Cancel()
                        cmd = Nothing
                        ' Recording the index after its copy keeps it from being drawn again
                        ' within '02_1'.
                        dd = dd & "," & Trim(Str(i))
                    End If
                    If I_J = 5 Then            '各类只出5道题
                        Exit For
                    End If
                Next
                cmd = New OleDbCommand("select count(*) as jls from vfp_xzt Where 章节='02_2'", conn)
                drr = cmd.ExecuteReader
                Do While drr.Read
                    dtCount2 = drr.Item("jls")
                Loop
                drr.Close()
                drr = Nothing
                I_J = 0                             '出题数
                dd = ""                             '已排数
                i = 0
                Randomize()
                For k = 1 To dtCount2
                    i = Int(Rnd() * dtCount2 + 1)
                    If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                        I_J = I_J + 1
                        ' The second sub-chapter gets a fresh count and dd, and its quota below is
                        ' two.
                        cmd = New OleDbCommand("Select * From vfp_xzt Where 章节='02_2' AND ID=" & i, conn)
                        drr = cmd.ExecuteReader
                        Application.DoEvents()
                        Do While drr.Read
                            writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                            writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                            writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                            writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                            writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                            writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                            writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                            dataread = writeCmd.ExecuteReader
                            Application.DoEvents()
                            dataread.Close()
                            dataread = Nothing
                            writeCmd.Cancel()
                            writeCmd = Nothing
                        Loop
                        drr.Close()
                        drr = Nothing
                        cmd.Cancel()
                        cmd = Nothing
                        dd = dd & "," & Trim(Str(i))
                    End If
                    If I_J = 2 Then
                        Exit For
                    End If
                Next
            Else
                ' Codes '01' and '03' to '09' share this branch; only the quota differs per T.
                cmd = New OleDbCommand("select count(*) as jls from vfp_xzt Where 章节='0" & Trim(Str(T)) & "'", conn)
                drr = cmd.ExecuteReader
                Do While drr.Read
                    dtCount2 = drr.Item("jls")
                Loop
                drr.Close()
                drr = Nothing
                I_J = 0                             '出题数
                dd = ""                             '已排数
                i = 0
                Randomize()
                For k = 1 To dtCount2
                    i = Int(Rnd() * dtCount2 + 1)
                    If InStr(dd & ",", "," & Trim(Str(i)) & ",") = 0 Then
                        I_J = I_J + 1
                        ' The drawn index is matched against the chapter's own IDs, which this
                        ' scheme expects to be numbered from 1.
                        cmd = New OleDbCommand("Select * From vfp_xzt Where 章节='0" & Trim(Str(T)) & "' AND ID=" & i, conn)
                        drr = cmd.ExecuteReader
                        Application.DoEvents()
                        Do While drr.Read
                            writeCmd = New OleDbCommand("Insert Into ls(编号,章节,内容,答案,模考,试题分析,考生答案,序号,ID) Values(?,?,?,?,?,?,'',0," & i & ")", conn)
                            writeCmd.Parameters.AddWithValue("编号", CStr(IIf(IsDBNull(drr.Item("编号")) = True, 0, drr.Item("编号"))))
                            writeCmd.Parameters.AddWithValue("章节", CStr(IIf(IsDBNull(drr.Item("章节")) = True, "", drr.Item("章节"))))
                            writeCmd.Parameters.AddWithValue("内容", CStr(IIf(IsDBNull(drr.Item("内容")) = True, "", drr.Item("内容"))))
                            writeCmd.Parameters.AddWithValue("答案", CStr(IIf(IsDBNull(drr.Item("答案")) = True, "", drr.Item("答案"))))
                            writeCmd.Parameters.AddWithValue("模考", CStr(IIf(IsDBNull(drr.Item("模考")) = True, "", drr.Item("模考"))))
                            writeCmd.Parameters.AddWithValue("试题分析", CStr(IIf(IsDBNull(drr.Item("试题分析")) = True, "", drr.Item("试题分析"))))
                            dataread = writeCmd.ExecuteReader
                            Application.DoEvents()
                            dataread.Close()
                            dataread = Nothing
                            writeCmd.Cancel()
                            writeCmd = Nothing
                        Loop
                        drr.Close()
                        drr = Nothing
                        cmd.Cancel()
                        cmd = Nothing
                        dd = dd & "," & Trim(Str(i))
                    End If
                    dd = dd & "," & Trim(Str(i))
                    ' Quotas are checked after each try, so a chapter stops as soon as it reaches
                    ' its count of accepted indexes.
                    If T = 1 Then
                        If I_J = 3 Then
                            Exit For
                        End If
                    ElseIf T = 3 Then
                        If I_J = 4 Then
                            Exit For
                        End If
                    ElseIf T = 4 Then
                        If I_J = 4 Then
                            Exit For
                        End If
                    ElseIf T = 5 Then
                        If I_J = 2 Then
                            Exit For
                        End If
                    ElseIf T = 6 Then
                        If I_J = 4 Then
                            Exit For
                        End If
                    ElseIf T = 7 Then
                        If I_J = 3 Then
                            Exit For
                        End If
                    ElseIf T = 8 Then
                        If I_J = 2 Then
                            Exit For
                        End If
                    ElseIf T = 9 Then
                        If I_J = 1 Then
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        conn.Close()
        conn = Nothing
        ' The redrawn session is handed to ExamForm the same way as a fresh one.
        ExamForm.Label5.Text = Label5.Text
        ExamForm.Label6.Text = Label6.Text
        Me.Hide()
        ExamForm.Show()
    End Sub

    ''' <summary>
    ''' Resume keeps ls and the extracted files as they are and only passes the exam number and name
    ''' to ExamForm.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        '继续做题
        ExamForm.Label5.Text = Label5.Text
        ExamForm.Label6.Text = Label6.Text
        Me.Hide()
        ExamForm.Show()
    End Sub

    ''' <summary>
    ''' Hides the panel and returns to the Confirm and Back buttons with nothing changed on disk or
    ''' in ls.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        '返回上级
        GroupBox1.Visible = False
    End Sub

    ''' <summary>
    ''' In the designer this button is hidden and placed above the client area.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '自动更新ID号
        Dim cmd As OleDbCommand
        Dim drr As OleDbDataReader
        Dim drr2 As OleDbDataReader
        Dim myID As Integer
        Using conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\BST.mdb;Persist Security Info=False;Jet OLEDB:Database Password='<DB_PASSWORD>'")
            conn.Open()
            ' For codes '01' to '08' of access_xzt, rows ordered by 编号 get IDs 1, 2, 3 and so on,
            ' the contiguous numbering that the draw's count-and-index scheme expects; a chapter
            ' of five rows ends with IDs 1 to 5. Codes such as '02_1' and '09' are not matched by
            ' this loop.
            For myZ = 1 To 8
                cmd = New OleDbCommand("select * from access_xzt Where 章节='0" & Trim(Str(myZ)) & "' Order By 编号 Asc", conn)
                drr = cmd.ExecuteReader
                ' Numbering restarts at 1 for every chapter.
                myID = 0
                Do While drr.Read
                    myID = myID + 1
                    ' The update is keyed on 编号 passed as a string; if two rows share a 编号, the
                    ' second update renumbers both, so both end up with the later ID.
                    cmd = New OleDbCommand("Update access_xzt Set ID=" & myID & " Where 编号=?", conn)
                    cmd.Parameters.AddWithValue("编号", Convert.ToString(drr.Item("编号")))
                    ' The update runs through ExecuteReader and its reader is closed at once,
                    ' while drr keeps reading the chapter.
                    drr2 = cmd.ExecuteReader
                    drr2.Close()
                    drr2 = Nothing
                    cmd = Nothing
                Loop
                drr.Close()
                drr = Nothing
            Next
            conn.Close()
        End Using
    End Sub
End Class
