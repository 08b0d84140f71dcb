''' <summary>
''' Edits Explorer right-click menus by writing and deleting verb keys under HKEY_CLASSES_ROOT. The
''' combo box picks the mode: index 0 adds or removes a custom command under a typed name, and any
''' other index adds or removes the fixed copy-path entries. The two button handlers check the
''' inputs, then call one registry routine for each ticked check box (1 for files, 2 for folders, 3
''' for the desktop background). After those calls they show one result message. Each add routine
''' puts the menu text in a key's default value and the command line in its command subkey, and each
''' delete routine removes that key tree if it exists.
''' </summary>
Public Class 右键菜单
    ''' <summary>
    ''' If this changes the selection from none, CmB1_SelectedIndexChanged runs, which clears both
    ''' text boxes and enables 复选框3.
    ''' </summary>
    Private Sub 右键菜单_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '恢复默认选择
        CmB1.SelectedIndex = 0
    End Sub

    Private Sub 添加按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 添加按钮.Click
        Dim SelName, SelCommad As String
        SelName = 文本框1.Text
        SelCommad = 文本框2.Text
        ' In mode 0 both name and command are required, and the first empty one ends the add with
        ' a message before anything is written.
        If CmB1.SelectedIndex = 0 Then
            If 文本框1.Text = "" Then
                MsgBox("请填写右键名称！", vbExclamation, "添加失败")
            ElseIf 文本框2.Text = "" Then
                MsgBox("请填写右键命令！", vbExclamation, "添加失败")
            Else
                If 复选框1.Checked = True Then
                    文件执行命令(SelName, SelCommad)
                End If
                If 复选框2.Checked = True Then
                    文件夹执行命令(SelName, SelCommad)
                End If
                If 复选框3.Checked = True Then
                    桌面执行命令(SelName, SelCommad)
                End If
                ' This is tested after the writes, so the success message only means at least one
                ' box was ticked.
                If 复选框1.Checked = False And 复选框2.Checked = False And 复选框3.Checked = False Then
                    MsgBox("请选择菜单的添加位置！", vbExclamation, "添加失败")
                Else
                    MsgBox("添加菜单完毕！", vbInformation, "添加成功")
                End If
            End If
        Else
            ' Copy-path mode ignores the text boxes and 复选框3, because names and commands here are
            ' fixed.
            If 复选框1.Checked = True Then
                添加复制文件路径()
            End If
            If 复选框2.Checked = True Then
                添加复制文件夹路径()
            End If
            If 复选框1.Checked = False And 复选框2.Checked = False Then
                MsgBox("请选择菜单的添加位置！", vbExclamation, "添加失败")
            Else
                MsgBox("添加菜单完毕！", vbInformation, "添加成功")
            End If
        End If
    End Sub

    Private Sub 删除按钮_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除按钮.Click
        Dim SelName As String
        SelName = 文本框1.Text
        ' Deleting needs only the name, so 文本框2 is never read here.
        If CmB1.SelectedIndex = 0 Then
            If 文本框1.Text = "" Then
                MsgBox("请填写右键名称！", vbExclamation, "删除失败")
            Else
                If 复选框1.Checked = True Then
                    删除文件命令(SelName)
                End If
                If 复选框2.Checked = True Then
                    删除文件夹命令(SelName)
                End If
                If 复选框3.Checked = True Then
                    删除桌面命令(SelName)
                End If
                If 复选框1.Checked = False And 复选框2.Checked = False And 复选框3.Checked = False Then
                    MsgBox("请选择菜单的删除位置！", vbExclamation, "删除失败")
                Else
                    MsgBox("删除菜单完毕！", vbInformation, "删除成功")
                End If
            End If
        Else
            If 复选框1.Checked = True Then
                删除复制文件路径()
            End If
            If 复选框2.Checked = True Then
                删除复制文件夹路径()
            End If
            If 复选框1.Checked = False And 复选框2.Checked = False Then
                MsgBox("请选择菜单的删除位置！", vbExclamation, "删除失败")
            Else
                MsgBox("删除菜单完毕！", vbInformation, "删除成功")
            End If
        End If
    End Sub

    '功能：在文件上添加右键菜单
    '参数1：执行菜单名称，参数2：执行菜单使用的命令
    Public Sub 文件执行命令(ByVal caidan As String, ByVal mingling As String)
        ' The "*" class applies to every file type, and the default value of the verb key is the
        ' text shown in the menu.
        Dim mm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
        mm = mm.CreateSubKey("*\shell\" & caidan)
        mm.SetValue("", caidan)
        mm.Close()
        ' mm was closed above, so the command key is created from the root by full path;
        ' CreateSubKey also opens an existing key, so adding a name again overwrites its values.
        mm = Microsoft.Win32.Registry.ClassesRoot
        mm = mm.CreateSubKey("*\shell\" & caidan & "\command")
        ' For example, notepad.exe is stored as cmd.exe /c start "" notepad.exe, and the empty
        ' quoted pair fills start's window-title argument so that a quoted program path is not
        ' taken as the title.
        mm.SetValue("", "cmd.exe /c start """" " & mingling)
        mm.Close()
    End Sub

    '功能：在文件夹上添加右键菜单
    '参数1：执行菜单名称，参数2：执行菜单使用的命令
    Public Sub 文件夹执行命令(ByVal caidan As String, ByVal mingling As String)
        Dim mm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
        ' Directory\shell makes the entry appear on folders, with the same two-key layout as the
        ' file version.
        mm = mm.CreateSubKey("Directory\shell\" & caidan)
        mm.SetValue("", caidan)
        mm.Close()
        mm = Microsoft.Win32.Registry.ClassesRoot
        mm = mm.CreateSubKey("Directory\shell\" & caidan & "\command")
        mm.SetValue("", "cmd.exe /c start """" " & mingling)
        mm.Close()
    End Sub

    '功能：在桌面空白处添加右键菜单
    '参数1：执行菜单名称，参数2：执行菜单使用的命令
    Public Sub 桌面执行命令(ByVal caidan As String, ByVal mingling As String)
        Dim mm As Microsoft.Win32.RegistryKey
        Dim OS As Integer
        ' For "Microsoft Windows NT 6.1.7601 Service Pack 1", Mid skips the 21-character prefix
        ' and returns "6.1", and Split on "." leaves "6". For "10.0.19045", it returns "10." and
        ' leaves "10". The string is converted to Integer implicitly.
        OS = Split(Mid(Environment.OSVersion.ToString, 22, 3), ".")(0)
        mm = Microsoft.Win32.Registry.ClassesRoot
        ' Versions 6 and above use the background verb keys, laid out like the file and folder
        ' entries.
        If OS >= 6 Then
            mm = mm.CreateSubKey("Directory\Background\shell\" & caidan)
            mm.SetValue("", caidan)
            mm.Close()
            mm = Microsoft.Win32.Registry.ClassesRoot
            mm = mm.CreateSubKey("Directory\Background\shell\" & caidan & "\command")
            mm.SetValue("", "cmd.exe /c start """" " & mingling)
            mm.Close()
        Else
            ' Below version 6, the name and command go into values under this single fixed key, so
            ' adding a second name replaces the first.
            mm = mm.CreateSubKey("CLSID\{00000000-0000-0000-0000-000000000002}\Instance\InitPropertyBag")
            mm.SetValue("CLSID", "{13709620-C279-11CE-A49E-444553540000}")
            mm.SetValue("command", caidan)
            mm.SetValue("method", "ShellExecute")
            mm.SetValue("Param1", mingling)
            mm.Close()
        End If
    End Sub

    '删除添加在文件上的右键菜单
    '参数1：菜单名称
    Public Sub 删除文件命令(ByVal caidan As String)
        Dim mm, nn As Microsoft.Win32.RegistryKey
        ' CreateSubKey opens the parent for writing, creating it if absent, so DeleteSubKeyTree
        ' can run on it; OpenSubKey only tests whether the named key exists.
        mm = My.Computer.Registry.ClassesRoot.CreateSubKey("*\shell")
        nn = mm.OpenSubKey(caidan)
        ' If the name is not found, nothing is deleted, and the caller still reports success.
        If IsNothing(nn) Then
        Else
            ' The probe handle is closed before its tree is deleted.
            nn.Close()
            mm.DeleteSubKeyTree(caidan)
        End If
        mm.Close()
    End Sub
    '删除添加在文件夹上的右键菜单
    '参数1：菜单名称
    Public Sub 删除文件夹命令(ByVal caidan As String)
        Dim mm, nn As Microsoft.Win32.RegistryKey
        mm = My.Computer.Registry.ClassesRoot.CreateSubKey("Directory\shell")
        nn = mm.OpenSubKey(caidan)
        If IsNothing(nn) Then
        Else
            nn.Close()
            mm.DeleteSubKeyTree(caidan)
        End If
        mm.Close()
    End Sub
    '删除添加在桌面空白处的右键菜单
    '参数1：菜单名称
    Public Sub 删除桌面命令(ByVal caidan As String)
        Dim mm, nn As Microsoft.Win32.RegistryKey
        Dim OS As Integer
        OS = Split(Mid(Environment.OSVersion.ToString, 22, 3), ".")(0)
        If OS >= 6 Then
            mm = My.Computer.Registry.ClassesRoot.CreateSubKey("Directory\Background\shell")
            nn = mm.OpenSubKey(caidan)
            If IsNothing(nn) Then
            Else
                nn.Close()
                mm.DeleteSubKeyTree(caidan)
            End If
            mm.Close()
        Else
            ' Below version 6, the name is ignored, and the one InitPropertyBag key is deleted
            ' whatever name is passed.
            mm = My.Computer.Registry.ClassesRoot.CreateSubKey("CLSID\{00000000-0000-0000-0000-000000000002}\Instance")
            nn = mm.OpenSubKey("InitPropertyBag")
            If IsNothing(nn) Then
            Else
                nn.Close()
                mm.DeleteSubKeyTree("InitPropertyBag")
            End If
            mm.Close()
        End If
    End Sub

    '获取文件的绝对路径
    Public Sub 添加复制文件路径()
        Dim mm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
        ' The key name copypath is fixed, so a mode 0 entry named copypath would share this key.
        mm = mm.CreateSubKey("*\shell\copypath")
        mm.SetValue("", "复制文件路径")
        mm.Close()
        mm = Microsoft.Win32.Registry.ClassesRoot
        mm = mm.CreateSubKey("*\shell\copypath\command")
        ' Explorer replaces %1 with the clicked item's full path, and mshta runs the inline
        ' VBScript that puts that text on the clipboard and then closes.
        mm.SetValue("", "mshta vbscript:clipboarddata.setdata(""text"",""%1"")(close)")
        mm.Close()
    End Sub
    '获取文件夹的绝对路径
    Public Sub 添加复制文件夹路径()
        Dim mm As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
        mm = mm.CreateSubKey("Directory\shell\copypath")
        mm.SetValue("", "复制文件夹路径")
        mm.Close()
        mm = Microsoft.Win32.Registry.ClassesRoot
        mm = mm.CreateSubKey("Directory\shell\copypath\command")
        mm.SetValue("", "mshta vbscript:clipboarddata.setdata(""text"",""%1"")(close)")
        mm.Close()
    End Sub

    '删除复制文件绝对路径
    Public Sub 删除复制文件路径()
        Dim mm, nn As Microsoft.Win32.RegistryKey
        mm = My.Computer.Registry.ClassesRoot.CreateSubKey("*\shell")
        ' This removes by the fixed name, so it also removes a custom file entry that was named
        ' copypath.
        nn = mm.OpenSubKey("copypath")
        If IsNothing(nn) Then
        Else
            nn.Close()
            mm.DeleteSubKeyTree("copypath")
        End If
        mm.Close()
    End Sub
    '删除复制文件夹绝对路径
    Public Sub 删除复制文件夹路径()
        Dim mm, nn As Microsoft.Win32.RegistryKey
        mm = My.Computer.Registry.ClassesRoot.CreateSubKey("Directory\shell")
        nn = mm.OpenSubKey("copypath")
        If IsNothing(nn) Then
        Else
            nn.Close()
            mm.DeleteSubKeyTree("copypath")
        End If
        mm.Close()
    End Sub

    Private Sub CmB1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmB1.SelectedIndexChanged
        ' Mode 0 unlocks and clears the text boxes for typing. Otherwise they become read-only and
        ' show a label, and 复选框3 is unticked and disabled because there is no desktop copy-path
        ' routine.
        If CmB1.SelectedIndex = 0 Then
            工具提示控件.Active = False
            文本框1.ReadOnly = False
            文本框2.ReadOnly = False
            文本框1.Text = ""
            文本框2.Text = ""
            复选框3.Enabled = True
        Else
            工具提示控件.Active = True
            文本框1.ReadOnly = True
            文本框2.ReadOnly = True
            文本框1.Text = "复制文件路径、复制文件夹路径"
            文本框2.Text = ""
            复选框3.Checked = False
            复选框3.Enabled = False
        End If
    End Sub
End Class
