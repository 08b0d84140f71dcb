'在桌面空白处：版本文字由桩 WindowsVersion 设为 Windows 的样子。
Partial Public Class 右键菜单测试
    <Fact>
    Public Sub Windows6及以上在桌面空白处添加和删除执行命令()
        ' The version text is set on the process-wide Environment.OSVersion, so each desktop test
        ' sets its own value instead of relying on an earlier test.
        WindowsVersion.SetVersion("6.1.7601")
        填写("桌面记事本", "notepad.exe")
        Assert.Equal("添加成功", 点击("添加按钮", "复选框3"))
        Assert.Equal("桌面记事本", 默认值("Directory\Background\shell\桌面记事本"))
        ' The desktop entry goes under Directory\Background, with the same cmd.exe start wrapping
        ' as the file entries.
        Assert.Equal("cmd.exe /c start """" notepad.exe", 默认值("Directory\Background\shell\桌面记事本\command"))
        Assert.Equal("删除成功", 点击("删除按钮", "复选框3"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("Directory\Background\shell\桌面记事本"))
    End Sub

    <Fact>
    Public Sub WindowsXP在桌面空白处添加和删除执行命令()
        WindowsVersion.SetVersion("5.1.2600")
        填写("桌面记事本", "notepad.exe")
        Assert.Equal("添加成功", 点击("添加按钮", "复选框3"))
        ' Under this version text the entry is stored as a property bag below a fixed CLSID key
        ' rather than as a shell verb. The bag holds the name, the method, and the command as
        ' Param1.
        Dim 属性包 = Registry.ClassesRoot.OpenSubKey("CLSID\{00000000-0000-0000-0000-000000000002}\Instance\InitPropertyBag")
        Assert.Equal("{13709620-C279-11CE-A49E-444553540000}", 属性包.GetValue("CLSID"))
        Assert.Equal("桌面记事本", 属性包.GetValue("command"))
        Assert.Equal("ShellExecute", 属性包.GetValue("method"))
        Assert.Equal("notepad.exe", 属性包.GetValue("Param1"))
        Assert.Equal("删除成功", 点击("删除按钮", "复选框3"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("CLSID\{00000000-0000-0000-0000-000000000002}\Instance\InitPropertyBag"))
    End Sub
End Class
