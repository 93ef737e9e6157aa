Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.IPSwitcher.Switch
        End Sub
    End Class
End Namespace
