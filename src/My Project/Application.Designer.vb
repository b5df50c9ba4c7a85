Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.IXVALIO.GARVEVEL_APP
        End Sub
    End Class
End Namespace
