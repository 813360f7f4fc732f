Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.InstaladorCalmeDex.FormInstalador
        End Sub
    End Class
End Namespace
