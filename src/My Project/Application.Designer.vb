Namespace My
    Partial Friend Class MyApplication
        '启动窗体：Main 的默认实例
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RTD_V5_GF.Main
        End Sub
    End Class
End Namespace
