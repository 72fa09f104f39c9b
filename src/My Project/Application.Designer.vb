Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SporeEdit_v1._8.Form1
        End Sub
    End Class
End Namespace
