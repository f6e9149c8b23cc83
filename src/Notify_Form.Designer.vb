<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Notify_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Notify_Form))
        Me.NotifyIcon_Key = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Context_Notify = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Notify_联系作者 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Notify_Separator = New System.Windows.Forms.ToolStripSeparator()
        Me.Notify_保持置顶 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Notify_隐藏窗口 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Notify_退出程序 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_Notify.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon_Key
        '
        Me.NotifyIcon_Key.ContextMenuStrip = Me.Context_Notify
        Me.NotifyIcon_Key.Icon = CType(resources.GetObject("NotifyIcon_Key.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_Key.Text = "烂笔头"
        '
        'Context_Notify
        '
        Me.Context_Notify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Notify_联系作者, Me.Notify_Separator, Me.Notify_保持置顶, Me.Notify_隐藏窗口, Me.Notify_退出程序})
        Me.Context_Notify.Name = "Context_Notify"
        Me.Context_Notify.Size = New System.Drawing.Size(125, 98)
        '
        'Notify_联系作者
        '
        Me.Notify_联系作者.Name = "Notify_联系作者"
        Me.Notify_联系作者.Size = New System.Drawing.Size(124, 22)
        Me.Notify_联系作者.Text = "联系作者"
        '
        'Notify_Separator
        '
        Me.Notify_Separator.Name = "Notify_Separator"
        Me.Notify_Separator.Size = New System.Drawing.Size(121, 6)
        '
        'Notify_保持置顶
        '
        Me.Notify_保持置顶.CheckOnClick = True
        Me.Notify_保持置顶.Name = "Notify_保持置顶"
        Me.Notify_保持置顶.Size = New System.Drawing.Size(124, 22)
        Me.Notify_保持置顶.Text = "保持置顶"
        '
        'Notify_隐藏窗口
        '
        Me.Notify_隐藏窗口.CheckOnClick = True
        Me.Notify_隐藏窗口.Name = "Notify_隐藏窗口"
        Me.Notify_隐藏窗口.Size = New System.Drawing.Size(124, 22)
        Me.Notify_隐藏窗口.Text = "隐藏窗口"
        '
        'Notify_退出程序
        '
        Me.Notify_退出程序.Name = "Notify_退出程序"
        Me.Notify_退出程序.Size = New System.Drawing.Size(124, 22)
        Me.Notify_退出程序.Text = "退出程序"
        '
        'Notify_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(256, 256)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Notify_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "托盘图标"
        Me.TopMost = True
        Me.Context_Notify.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NotifyIcon_Key As System.Windows.Forms.NotifyIcon
    Friend WithEvents Context_Notify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Notify_联系作者 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Notify_Separator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Notify_保持置顶 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Notify_隐藏窗口 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Notify_退出程序 As System.Windows.Forms.ToolStripMenuItem
End Class
