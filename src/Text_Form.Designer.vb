<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Text_Form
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Rich_O1 = New System.Windows.Forms.RichTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rich_O2 = New System.Windows.Forms.RichTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Rich_O3 = New System.Windows.Forms.RichTextBox()
        Me.Radio_VK = New System.Windows.Forms.RadioButton()
        Me.Radio_CV = New System.Windows.Forms.RadioButton()
        Me.Button_Save = New System.Windows.Forms.Button()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "分类："
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ComboBox1.Location = New System.Drawing.Point(57, 12)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(223, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "短语1（Ctrl+1）："
        '
        'Rich_O1
        '
        Me.Rich_O1.Location = New System.Drawing.Point(12, 57)
        Me.Rich_O1.Name = "Rich_O1"
        Me.Rich_O1.Size = New System.Drawing.Size(268, 50)
        Me.Rich_O1.TabIndex = 3
        Me.Rich_O1.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "短语2（Ctrl+2）："
        '
        'Rich_O2
        '
        Me.Rich_O2.Location = New System.Drawing.Point(12, 127)
        Me.Rich_O2.Name = "Rich_O2"
        Me.Rich_O2.Size = New System.Drawing.Size(268, 50)
        Me.Rich_O2.TabIndex = 5
        Me.Rich_O2.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "短语3（Ctrl+3）："
        '
        'Rich_O3
        '
        Me.Rich_O3.Location = New System.Drawing.Point(12, 197)
        Me.Rich_O3.Name = "Rich_O3"
        Me.Rich_O3.Size = New System.Drawing.Size(268, 50)
        Me.Rich_O3.TabIndex = 7
        Me.Rich_O3.Text = ""
        '
        'Radio_VK
        '
        Me.Radio_VK.AutoSize = True
        Me.Radio_VK.Location = New System.Drawing.Point(12, 257)
        Me.Radio_VK.Name = "Radio_VK"
        Me.Radio_VK.Size = New System.Drawing.Size(95, 16)
        Me.Radio_VK.TabIndex = 8
        Me.Radio_VK.Text = "模拟键盘输入"
        Me.Radio_VK.UseVisualStyleBackColor = True
        '
        'Radio_CV
        '
        Me.Radio_CV.AutoSize = True
        Me.Radio_CV.Checked = True
        Me.Radio_CV.Location = New System.Drawing.Point(125, 257)
        Me.Radio_CV.Name = "Radio_CV"
        Me.Radio_CV.Size = New System.Drawing.Size(83, 16)
        Me.Radio_CV.TabIndex = 9
        Me.Radio_CV.TabStop = True
        Me.Radio_CV.Text = "剪贴板粘贴"
        Me.Radio_CV.UseVisualStyleBackColor = True
        '
        'Button_Save
        '
        Me.Button_Save.Location = New System.Drawing.Point(115, 283)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(80, 25)
        Me.Button_Save.TabIndex = 10
        Me.Button_Save.Text = "保存"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Close.Location = New System.Drawing.Point(200, 283)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(80, 25)
        Me.Button_Close.TabIndex = 11
        Me.Button_Close.Text = "关闭"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'Text_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Close
        Me.ClientSize = New System.Drawing.Size(292, 320)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Rich_O1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Rich_O2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Rich_O3)
        Me.Controls.Add(Me.Radio_VK)
        Me.Controls.Add(Me.Radio_CV)
        Me.Controls.Add(Me.Button_Save)
        Me.Controls.Add(Me.Button_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Text_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置常用短语"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Rich_O1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Rich_O2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Rich_O3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Radio_VK As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_CV As System.Windows.Forms.RadioButton
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
End Class
