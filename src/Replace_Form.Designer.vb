<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Replace_Form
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
        Me.查找 = New System.Windows.Forms.RadioButton()
        Me.替换 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Find = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_Replace = New System.Windows.Forms.TextBox()
        Me.Button_Next = New System.Windows.Forms.Button()
        Me.Button_Replace = New System.Windows.Forms.Button()
        Me.Button_All = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        '查找
        '
        Me.查找.AutoSize = True
        Me.查找.Checked = True
        Me.查找.Location = New System.Drawing.Point(12, 12)
        Me.查找.Name = "查找"
        Me.查找.Size = New System.Drawing.Size(47, 16)
        Me.查找.TabIndex = 0
        Me.查找.TabStop = True
        Me.查找.Text = "查找"
        Me.查找.UseVisualStyleBackColor = True
        '
        '替换
        '
        Me.替换.AutoSize = True
        Me.替换.Location = New System.Drawing.Point(80, 12)
        Me.替换.Name = "替换"
        Me.替换.Size = New System.Drawing.Size(47, 16)
        Me.替换.TabIndex = 1
        Me.替换.Text = "替换"
        Me.替换.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "查找内容："
        '
        'TextBox_Find
        '
        Me.TextBox_Find.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_Find.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox_Find.Location = New System.Drawing.Point(80, 40)
        Me.TextBox_Find.Name = "TextBox_Find"
        Me.TextBox_Find.Size = New System.Drawing.Size(160, 21)
        Me.TextBox_Find.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "替换为："
        '
        'TextBox_Replace
        '
        Me.TextBox_Replace.Enabled = False
        Me.TextBox_Replace.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_Replace.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox_Replace.Location = New System.Drawing.Point(80, 71)
        Me.TextBox_Replace.Name = "TextBox_Replace"
        Me.TextBox_Replace.Size = New System.Drawing.Size(160, 21)
        Me.TextBox_Replace.TabIndex = 3
        '
        'Button_Next
        '
        Me.Button_Next.Location = New System.Drawing.Point(252, 8)
        Me.Button_Next.Name = "Button_Next"
        Me.Button_Next.Size = New System.Drawing.Size(80, 25)
        Me.Button_Next.TabIndex = 4
        Me.Button_Next.Text = "查找下一个"
        Me.Button_Next.UseVisualStyleBackColor = True
        '
        'Button_Replace
        '
        Me.Button_Replace.Enabled = False
        Me.Button_Replace.Location = New System.Drawing.Point(252, 39)
        Me.Button_Replace.Name = "Button_Replace"
        Me.Button_Replace.Size = New System.Drawing.Size(80, 25)
        Me.Button_Replace.TabIndex = 5
        Me.Button_Replace.Text = "替换"
        Me.Button_Replace.UseVisualStyleBackColor = True
        '
        'Button_All
        '
        Me.Button_All.Enabled = False
        Me.Button_All.Location = New System.Drawing.Point(252, 70)
        Me.Button_All.Name = "Button_All"
        Me.Button_All.Size = New System.Drawing.Size(80, 25)
        Me.Button_All.TabIndex = 6
        Me.Button_All.Text = "全部替换"
        Me.Button_All.UseVisualStyleBackColor = True
        '
        'Replace_Form
        '
        Me.AcceptButton = Me.Button_Next
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 105)
        Me.Controls.Add(Me.Button_All)
        Me.Controls.Add(Me.Button_Replace)
        Me.Controls.Add(Me.Button_Next)
        Me.Controls.Add(Me.TextBox_Replace)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_Find)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.替换)
        Me.Controls.Add(Me.查找)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Replace_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "查找和替换"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents 查找 As System.Windows.Forms.RadioButton
    Friend WithEvents 替换 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Find As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Replace As System.Windows.Forms.TextBox
    Friend WithEvents Button_Next As System.Windows.Forms.Button
    Friend WithEvents Button_Replace As System.Windows.Forms.Button
    Friend WithEvents Button_All As System.Windows.Forms.Button
End Class
