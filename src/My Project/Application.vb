Namespace My
    ' The start: the application framework's Main, supplied for MyType WindowsForms, shows fclsMain.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SetHUDonly.fclsMain
        End Sub
    End Class
End Namespace
