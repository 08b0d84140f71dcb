<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 右键菜单
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(右键菜单))
        Me.框架1 = New System.Windows.Forms.GroupBox()
        Me.分割线 = New System.Windows.Forms.Panel()
        Me.CmB1 = New System.Windows.Forms.ComboBox()
        Me.删除按钮 = New System.Windows.Forms.Button()
        Me.文本框2 = New System.Windows.Forms.TextBox()
        Me.添加按钮 = New System.Windows.Forms.Button()
        Me.文本框1 = New System.Windows.Forms.TextBox()
        Me.复选框3 = New System.Windows.Forms.CheckBox()
        Me.Lbl1 = New System.Windows.Forms.Label()
        Me.复选框2 = New System.Windows.Forms.CheckBox()
        Me.复选框1 = New System.Windows.Forms.CheckBox()
        Me.工具提示控件 = New System.Windows.Forms.ToolTip(Me.components)
        Me.框架1.SuspendLayout()
        Me.SuspendLayout()
        '
        '框架1
        '
        Me.框架1.Controls.Add(Me.分割线)
        Me.框架1.Controls.Add(Me.CmB1)
        Me.框架1.Controls.Add(Me.删除按钮)
        Me.框架1.Controls.Add(Me.文本框2)
        Me.框架1.Controls.Add(Me.添加按钮)
        Me.框架1.Controls.Add(Me.文本框1)
        Me.框架1.Controls.Add(Me.复选框3)
        Me.框架1.Controls.Add(Me.Lbl1)
        Me.框架1.Controls.Add(Me.复选框2)
        Me.框架1.Controls.Add(Me.复选框1)
        Me.框架1.Location = New System.Drawing.Point(10, 3)
        Me.框架1.Name = "框架1"
        Me.框架1.Size = New System.Drawing.Size(284, 186)
        Me.框架1.TabIndex = 0
        Me.框架1.TabStop = False
        '
        '分割线
        '
        Me.分割线.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.分割线.Location = New System.Drawing.Point(0, 79)
        Me.分割线.Name = "分割线"
        Me.分割线.Size = New System.Drawing.Size(284, 1)
        Me.分割线.TabIndex = 50
        '
        'CmB1
        '
        Me.CmB1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmB1.FormattingEnabled = True
        Me.CmB1.Items.AddRange(New Object() {"执行命令", "复制路径"})
        Me.CmB1.Location = New System.Drawing.Point(17, 48)
        Me.CmB1.Name = "CmB1"
        Me.CmB1.Size = New System.Drawing.Size(70, 20)
        Me.CmB1.TabIndex = 6
        '
        '删除按钮
        '
        Me.删除按钮.Location = New System.Drawing.Point(199, 153)
        Me.删除按钮.Name = "删除按钮"
        Me.删除按钮.Size = New System.Drawing.Size(75, 23)
        Me.删除按钮.TabIndex = 5
        Me.删除按钮.Text = "删除菜单"
        Me.删除按钮.UseVisualStyleBackColor = True
        '
        '文本框2
        '
        Me.文本框2.Location = New System.Drawing.Point(89, 48)
        Me.文本框2.Name = "文本框2"
        Me.文本框2.Size = New System.Drawing.Size(185, 21)
        Me.文本框2.TabIndex = 3
        '
        '添加按钮
        '
        Me.添加按钮.Location = New System.Drawing.Point(199, 123)
        Me.添加按钮.Name = "添加按钮"
        Me.添加按钮.Size = New System.Drawing.Size(75, 23)
        Me.添加按钮.TabIndex = 4
        Me.添加按钮.Text = "添加菜单"
        Me.添加按钮.UseVisualStyleBackColor = True
        '
        '文本框1
        '
        Me.文本框1.Location = New System.Drawing.Point(89, 18)
        Me.文本框1.Name = "文本框1"
        Me.文本框1.Size = New System.Drawing.Size(185, 21)
        Me.文本框1.TabIndex = 2
        Me.工具提示控件.SetToolTip(Me.文本框1, "在文件上是：复制文件路径" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "文件夹上是：复制文件夹路径")
        '
        '复选框3
        '
        Me.复选框3.AutoSize = True
        Me.复选框3.Location = New System.Drawing.Point(17, 157)
        Me.复选框3.Name = "复选框3"
        Me.复选框3.Size = New System.Drawing.Size(96, 16)
        Me.复选框3.TabIndex = 2
        Me.复选框3.Text = "在桌面空白处"
        Me.复选框3.UseVisualStyleBackColor = True
        '
        'Lbl1
        '
        Me.Lbl1.AutoSize = True
        Me.Lbl1.Location = New System.Drawing.Point(18, 21)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(65, 12)
        Me.Lbl1.TabIndex = 0
        Me.Lbl1.Text = "菜单名称："
        '
        '复选框2
        '
        Me.复选框2.AutoSize = True
        Me.复选框2.Location = New System.Drawing.Point(17, 127)
        Me.复选框2.Name = "复选框2"
        Me.复选框2.Size = New System.Drawing.Size(108, 16)
        Me.复选框2.TabIndex = 1
        Me.复选框2.Text = "在所有文件夹上"
        Me.复选框2.UseVisualStyleBackColor = True
        '
        '复选框1
        '
        Me.复选框1.AutoSize = True
        Me.复选框1.Location = New System.Drawing.Point(17, 97)
        Me.复选框1.Name = "复选框1"
        Me.复选框1.Size = New System.Drawing.Size(96, 16)
        Me.复选框1.TabIndex = 0
        Me.复选框1.Text = "在所有文件上"
        Me.复选框1.UseVisualStyleBackColor = True
        '
        '工具提示控件
        '
        Me.工具提示控件.AutomaticDelay = 50
        Me.工具提示控件.AutoPopDelay = 3000
        Me.工具提示控件.InitialDelay = 50
        Me.工具提示控件.IsBalloon = True
        Me.工具提示控件.ReshowDelay = 10
        '
        '右键菜单
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 199)
        Me.Controls.Add(Me.框架1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "右键菜单"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "京鼎右键菜单添加器"
        Me.TopMost = True
        Me.框架1.ResumeLayout(False)
        Me.框架1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents 框架1 As System.Windows.Forms.GroupBox
    Friend WithEvents 文本框2 As System.Windows.Forms.TextBox
    Friend WithEvents 文本框1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl1 As System.Windows.Forms.Label
    Friend WithEvents 删除按钮 As System.Windows.Forms.Button
    Friend WithEvents 添加按钮 As System.Windows.Forms.Button
    Friend WithEvents 复选框3 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框2 As System.Windows.Forms.CheckBox
    Friend WithEvents 复选框1 As System.Windows.Forms.CheckBox
    Friend WithEvents CmB1 As System.Windows.Forms.ComboBox
    Friend WithEvents 分割线 As System.Windows.Forms.Panel

    Private WithEvents 工具提示控件 As System.Windows.Forms.ToolTip

End Class
