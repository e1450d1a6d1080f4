Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.InvPost.fmMain
        End Sub
    End Class
End Namespace
