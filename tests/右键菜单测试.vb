' 像程序那样显示窗体，填写、勾选、点击按钮，再读 Registry.ClassesRoot 里写下的内容。
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Partial Public Class 右键菜单测试
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own freshly shown form,
    ''' which Dispose closes afterwards.
    ''' </summary>
    Private ReadOnly 窗体 As New 右键菜单

    Public Sub New()
        窗体.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        窗体.Close()
    End Sub

    ''' <summary>
    ''' Searches the whole control tree by name and takes the first match. An unknown name throws,
    ''' because index 0 of an empty result is out of range.
    ''' </summary>
    Private Function 控件(Of T As Control)(ByVal 名称 As String) As T
        Return CType(窗体.Controls.Find(名称, True)(0), T)
    End Function

    Private Sub 填写(ByVal 名称 As String, ByVal 命令 As String)
        控件(Of TextBox)("文本框1").Text = 名称
        控件(Of TextBox)("文本框2").Text = 命令
    End Sub

    '只勾选给出的位置，点击按钮，关掉随后弹出的消息框并返回它的标题
    Private Function 点击(ByVal 按钮 As String, ByVal ParamArray 位置 As String()) As String
        ' All three boxes are set, not only the listed ones, so ticks left by an earlier click do
        ' not carry into this one.
        For Each 复选框 As String In {"复选框1", "复选框2", "复选框3"}
            控件(Of CheckBox)(复选框).Checked = 位置.Contains(复选框)
        Next
        Dim 标题 As String = Nothing
        ' The click opens a message box that runs its own message loop. This 50 ms WinForms timer
        ' still ticks inside that loop, takes the caption of an open form other than the main one
        ' and closes it, which lets PerformClick return.
        Dim 计时器 As New Timer With {.Interval = 50}
        AddHandler 计时器.Tick, Sub()
                                  For Each 消息框 As Form In Application.OpenForms
                                      If 消息框 IsNot 窗体 Then
                                          标题 = 消息框.Text
                                          消息框.Close()
                                          Exit For
                                      End If
                                  Next
                              End Sub
        计时器.Start()
        ' The timer is disposed even when the click throws, so it cannot tick into a later test.
        Try
            控件(Of Button)(按钮).PerformClick()
        Finally
            计时器.Dispose()
        End Try
        ' Stays Nothing if no other form opened before the click returned.
        Return 标题
    End Function

    Private Shared Function 默认值(ByVal 路径 As String) As Object
        ' OpenSubKey returns Nothing for a missing key, so this throws instead of returning a
        ' value.
        Return Registry.ClassesRoot.OpenSubKey(路径).GetValue("")
    End Function

    <Fact>
    Public Sub 打开窗口时选中执行命令()
        Assert.Equal("执行命令", 控件(Of ComboBox)("CmB1").SelectedItem)
    End Sub

    <Fact>
    Public Sub 切换到复制路径再切回执行命令()
        Dim 组合框 = 控件(Of ComboBox)("CmB1")
        填写("记事本", "notepad.exe")
        组合框.SelectedItem = "复制路径"
        ' Copy-path mode locks both text boxes and replaces the typed name with fixed text.
        Assert.True(控件(Of TextBox)("文本框1").ReadOnly And 控件(Of TextBox)("文本框2").ReadOnly)
        Assert.Equal("复制文件路径、复制文件夹路径", 控件(Of TextBox)("文本框1").Text)
        ' Box 3 is the desktop background position, as the desktop tests show, and it is unticked
        ' and disabled in this mode.
        Assert.False(控件(Of CheckBox)("复选框3").Checked Or 控件(Of CheckBox)("复选框3").Enabled)
        组合框.SelectedItem = "执行命令"
        Assert.False(控件(Of TextBox)("文本框1").ReadOnly Or 控件(Of TextBox)("文本框2").ReadOnly)
        ' Switching back clears both boxes instead of restoring the earlier text. The
        ' concatenation checks that both are empty at once.
        Assert.Equal("", 控件(Of TextBox)("文本框1").Text & 控件(Of TextBox)("文本框2").Text)
        Assert.True(控件(Of CheckBox)("复选框3").Enabled)
    End Sub

    <Fact>
    Public Sub 在文件和文件夹上添加执行命令()
        '带引号、含空格的程序路径不能被 start 当成窗口标题
        填写("添加记事本", """C:\Program Files\记事本\notepad.exe""")
        ' Boxes 1 and 2 select the * and Directory shell keys.
        Assert.Equal("添加成功", 点击("添加按钮", "复选框1", "复选框2"))
        For Each 位置 As String In {"*\shell\", "Directory\shell\"}
            Assert.Equal("添加记事本", 默认值(位置 & "添加记事本"))
            ' The command is wrapped as cmd.exe /c start, then an empty quoted title, then the
            ' typed text with its quotes kept.
            Assert.Equal("cmd.exe /c start """" ""C:\Program Files\记事本\notepad.exe""", 默认值(位置 & "添加记事本\command"))
        Next
    End Sub

    <Fact>
    Public Sub 从文件和文件夹上删除执行命令()
        填写("删除记事本", "notepad.exe")
        点击("添加按钮", "复选框1", "复选框2")
        Assert.Equal("删除成功", 点击("删除按钮", "复选框1", "复选框2"))
        ' Delete must remove the whole verb key, not only its command subkey.
        Assert.Null(Registry.ClassesRoot.OpenSubKey("*\shell\删除记事本"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("Directory\shell\删除记事本"))
    End Sub

    <Fact>
    Public Sub 在文件和文件夹上添加复制路径()
        控件(Of ComboBox)("CmB1").SelectedItem = "复制路径"
        Assert.Equal("添加成功", 点击("添加按钮", "复选框1", "复选框2"))
        ' In copy-path mode the verb key is always copypath, with a different caption for files
        ' and for folders.
        Assert.Equal("复制文件路径", 默认值("*\shell\copypath"))
        Assert.Equal("复制文件夹路径", 默认值("Directory\shell\copypath"))
        For Each 位置 As String In {"*\shell\", "Directory\shell\"}
            ' Both locations share one command, where %1 is the path of the clicked item.
            Assert.Equal("mshta vbscript:clipboarddata.setdata(""text"",""%1"")(close)", 默认值(位置 & "copypath\command"))
        Next
    End Sub

    <Fact>
    Public Sub 从文件和文件夹上删除复制路径()
        控件(Of ComboBox)("CmB1").SelectedItem = "复制路径"
        点击("添加按钮", "复选框1", "复选框2")
        Assert.Equal("删除成功", 点击("删除按钮", "复选框1", "复选框2"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("*\shell\copypath"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("Directory\shell\copypath"))
    End Sub

    <Fact>
    Public Sub 缺名称命令或位置时不写入()
        填写("", "notepad.exe")
        Assert.Equal("添加失败", 点击("添加按钮", "复选框1", "复选框2"))
        Assert.Equal("删除失败", 点击("删除按钮", "复选框1", "复选框2"))
        填写("未写入", "")
        ' An empty command fails the add just as an empty name does.
        Assert.Equal("添加失败", 点击("添加按钮", "复选框1", "复选框2"))
        填写("未写入", "notepad.exe")
        ' With no position ticked both buttons fail, and nothing is written under either key.
        Assert.Equal("添加失败", 点击("添加按钮"))
        Assert.Equal("删除失败", 点击("删除按钮"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("*\shell\未写入"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("Directory\shell\未写入"))
        控件(Of ComboBox)("CmB1").SelectedItem = "复制路径"
        ' Copy-path mode also needs a position, even though its name and command are fixed.
        Assert.Equal("添加失败", 点击("添加按钮"))
        Assert.Equal("删除失败", 点击("删除按钮"))
    End Sub
End Class
