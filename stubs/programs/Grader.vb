' Stands in for the grader dat\YD_VFPPF.EXE, as ChapterPracticeForm2 (Button6) and ExamForm (Label4)
' start it and wait for it: it reads dat\yd.txt, the practice or candidate folder, and checks that the
' folder holds its files (it cannot judge VFP work). It writes what the forms then read, as GB2312 text:
' czdf.dat in a practice folder, shown as the score; pfxx.txt in a candidate folder (C:\WEXAM\…), with
' the hands-on section scores (rows 2 to 4 of 考试评分结果信息) in dat\BST.mdb.
Imports Mono.Data.Sqlite

Module Grader
    Function Run() As Integer
        Dim folder = File.ReadAllLines(Path.Combine(Here, "yd.txt"))(0).Trim()
        If folder = "" Then Console.Error.WriteLine("yd.txt names no folder") : Return 1
        Dim found = If(Directory.Exists(Local(folder)), Directory.GetFiles(Local(folder)).Select(AddressOf Path.GetFileName).Where(Function(f) f <> "czdf.dat" And f <> "pfxx.txt").ToArray(), {})
        Dim passed = If(found.Length > 0, 1, 0)
        Dim exam = folder.ToUpper().Contains("\WEXAM\")
        Dim report = "考生文件夹：" & folder & vbCrLf & "找到文件：" & If(passed = 1, String.Join("、", found), "无") & vbCrLf &
            If(exam, "基本操作题：" & 18 * passed & " 分  简单应用题：" & 24 * passed & " 分  综合应用题：" & 18 * passed & " 分", "得分：" & 100 * passed & " 分")
        File.WriteAllText(Place(folder & If(exam, "\pfxx.txt", "\czdf.dat")), report, Text.Encoding.GetEncoding("gb2312"))
        If exam Then
            Using db As New SqliteConnection("Data Source=" & Path.Combine(Here, "BST.mdb"))
                db.Open()
                Using cmd As New SqliteCommand("Update 考试评分结果信息 Set 考生得分=@passed*(Case ID When 3 Then 24 Else 18 End) Where ID Between 2 And 4", db)
                    cmd.Parameters.AddWithValue("@passed", passed)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End If
        Return 0
    End Function
End Module
