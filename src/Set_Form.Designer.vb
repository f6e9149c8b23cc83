<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Set_Form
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
        Me.CheckBox_AutoSave = New System.Windows.Forms.CheckBox()
        Me.CheckBox_FormSize = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Button_OK = New System.Windows.Forms.Button()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBox_AutoSave
        '
        Me.CheckBox_AutoSave.AutoSize = True
        Me.CheckBox_AutoSave.Location = New System.Drawing.Point(12, 12)
        Me.CheckBox_AutoSave.Name = "CheckBox_AutoSave"
        Me.CheckBox_AutoSave.TabIndex = 0
        Me.CheckBox_AutoSave.Text = "自动保存记录"
        '
        'CheckBox_FormSize
        '
        Me.CheckBox_FormSize.AutoSize = True
        Me.CheckBox_FormSize.Location = New System.Drawing.Point(12, 36)
        Me.CheckBox_FormSize.Name = "CheckBox_FormSize"
        Me.CheckBox_FormSize.TabIndex = 1
        Me.CheckBox_FormSize.Text = "退出时记住窗口和设置"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "窗口透明度："
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(90, 60)
        Me.TrackBar1.Maximum = 10
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(150, 45)
        Me.TrackBar1.TabIndex = 2
        '
        'Button_OK
        '
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Location = New System.Drawing.Point(165, 105)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(75, 23)
        Me.Button_OK.TabIndex = 3
        Me.Button_OK.Text = "确定"
        '
        'Set_Form
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(254, 140)
        Me.Controls.Add(Me.CheckBox_AutoSave)
        Me.Controls.Add(Me.CheckBox_FormSize)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Button_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Set_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "系统设置"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox_AutoSave As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_FormSize As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Button_OK As System.Windows.Forms.Button
End Class
