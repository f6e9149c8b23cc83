<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Help_Form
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox_Help = New System.Windows.Forms.TextBox()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox_Help
        '
        Me.TextBox_Help.Location = New System.Drawing.Point(12, 12)
        Me.TextBox_Help.Multiline = True
        Me.TextBox_Help.Name = "TextBox_Help"
        Me.TextBox_Help.ReadOnly = True
        Me.TextBox_Help.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_Help.Size = New System.Drawing.Size(330, 200)
        Me.TextBox_Help.TabIndex = 1
        Me.TextBox_Help.Text = "烂笔头：树状记事本。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "1. 在「目录」中右击节点，新建记录或目录；单击节点名称可改名；按住 Ctrl 拖动节点可移动。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "2. 右侧编辑记录，离开记录、点击「保存」或自动保存时写入数据库，「还原」重新读取。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "3. 「搜索」中输入文字后按回车；「书签」中新建分类，再在目录右键菜单中加入书签。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "4. 右击编辑区下方的图片区可添加、浏览、导出图片；点击图片左右两侧切换图片，滚轮缩放。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "5. 快捷键：F4 显示窗口；Ctrl+1/2/3 发送常用短语；Ctrl+4 发送当前记录。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "6. 「系统」菜单可修改或清除密码、压缩数据、设置和检查更新。"
        '
        'Button_Close
        '
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Close.Location = New System.Drawing.Point(267, 222)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(75, 23)
        Me.Button_Close.TabIndex = 0
        Me.Button_Close.Text = "关闭"
        '
        'Help_Form
        '
        Me.AcceptButton = Me.Button_Close
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Close
        Me.ClientSize = New System.Drawing.Size(354, 257)
        Me.Controls.Add(Me.TextBox_Help)
        Me.Controls.Add(Me.Button_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Help_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "帮助"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_Help As System.Windows.Forms.TextBox
    Friend WithEvents Button_Close As System.Windows.Forms.Button
End Class
