Namespace My
    Partial Friend Class MyApplication
        'Makes Updater the window the program opens.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Auto_Updater.Updater
        End Sub
    End Class
End Namespace
