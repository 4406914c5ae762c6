Namespace My

    Partial Friend Class MyApplication

        ' The main window is Form1's default instance, the one EDC45Params reads and writes
        ' through Form1.EDCInfo.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EDC46.Form1
        End Sub
    End Class
End Namespace
