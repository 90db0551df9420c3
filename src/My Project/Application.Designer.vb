Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Music_Player.MainForm
        End Sub
    End Class
End Namespace
