Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RennoRix.Main
        End Sub
    End Class
End Namespace
