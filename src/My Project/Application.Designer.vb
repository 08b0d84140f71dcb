Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.添加右键菜单.右键菜单
        End Sub
    End Class
End Namespace
