<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Symbol_Form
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
        Me.ListBox_Symbol = New System.Windows.Forms.ListBox()
        Me.Button_Insert = New System.Windows.Forms.Button()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListBox_Symbol
        '
        Me.ListBox_Symbol.ColumnWidth = 36
        Me.ListBox_Symbol.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ListBox_Symbol.FormattingEnabled = True
        Me.ListBox_Symbol.ItemHeight = 20
        Me.ListBox_Symbol.Items.AddRange(New Object() {"①", "②", "③", "④", "⑤", "⑥", "★", "☆", "●", "○", "■", "□", "◆", "◇", "▲", "△", "※", "→", "←", "↑", "↓", "°", "±", "×", "÷", "≈", "≠", "≤", "≥", "∞", "√", "§", "№", "℃", "￥", "‰", "【】", "《》", "「」", "…", "—", "·"})
        Me.ListBox_Symbol.Location = New System.Drawing.Point(8, 8)
        Me.ListBox_Symbol.MultiColumn = True
        Me.ListBox_Symbol.Name = "ListBox_Symbol"
        Me.ListBox_Symbol.Size = New System.Drawing.Size(260, 164)
        Me.ListBox_Symbol.TabIndex = 0
        '
        'Button_Insert
        '
        Me.Button_Insert.Location = New System.Drawing.Point(8, 180)
        Me.Button_Insert.Name = "Button_Insert"
        Me.Button_Insert.Size = New System.Drawing.Size(80, 25)
        Me.Button_Insert.TabIndex = 1
        Me.Button_Insert.Text = "插入"
        Me.Button_Insert.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.Location = New System.Drawing.Point(188, 180)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(80, 25)
        Me.Button_Close.TabIndex = 2
        Me.Button_Close.Text = "关闭"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'Symbol_Form
        '
        Me.AcceptButton = Me.Button_Insert
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Close
        Me.ClientSize = New System.Drawing.Size(276, 213)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Button_Insert)
        Me.Controls.Add(Me.ListBox_Symbol)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Symbol_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "插入特殊符号"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBox_Symbol As System.Windows.Forms.ListBox
    Friend WithEvents Button_Insert As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
End Class
