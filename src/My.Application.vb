' Starts the program on the main window, so that My.Forms.MainForm is the window the other forms
' show again.
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ExamClient.MainForm
        End Sub
    End Class
End Namespace
