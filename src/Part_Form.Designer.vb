<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Part_Form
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
        Me.ComboBox_Align = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Indent = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Hanging = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Right = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox_Bullet = New System.Windows.Forms.CheckBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        CType(Me.NumericUpDown_Indent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Hanging, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "对齐方式："
        '
        'ComboBox_Align
        '
        Me.ComboBox_Align.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Align.FormattingEnabled = True
        Me.ComboBox_Align.Items.AddRange(New Object() {"左对齐", "居中", "右对齐"})
        Me.ComboBox_Align.Location = New System.Drawing.Point(110, 12)
        Me.ComboBox_Align.Name = "ComboBox_Align"
        Me.ComboBox_Align.Size = New System.Drawing.Size(100, 20)
        Me.ComboBox_Align.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "左缩进(像素)："
        '
        'NumericUpDown_Indent
        '
        Me.NumericUpDown_Indent.Location = New System.Drawing.Point(110, 40)
        Me.NumericUpDown_Indent.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_Indent.Name = "NumericUpDown_Indent"
        Me.NumericUpDown_Indent.Size = New System.Drawing.Size(100, 21)
        Me.NumericUpDown_Indent.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "悬挂缩进(像素)："
        '
        'NumericUpDown_Hanging
        '
        Me.NumericUpDown_Hanging.Location = New System.Drawing.Point(110, 67)
        Me.NumericUpDown_Hanging.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_Hanging.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumericUpDown_Hanging.Name = "NumericUpDown_Hanging"
        Me.NumericUpDown_Hanging.Size = New System.Drawing.Size(100, 21)
        Me.NumericUpDown_Hanging.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "右缩进(像素)："
        '
        'NumericUpDown_Right
        '
        Me.NumericUpDown_Right.Location = New System.Drawing.Point(110, 94)
        Me.NumericUpDown_Right.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_Right.Name = "NumericUpDown_Right"
        Me.NumericUpDown_Right.Size = New System.Drawing.Size(100, 21)
        Me.NumericUpDown_Right.TabIndex = 3
        '
        'CheckBox_Bullet
        '
        Me.CheckBox_Bullet.AutoSize = True
        Me.CheckBox_Bullet.Location = New System.Drawing.Point(14, 124)
        Me.CheckBox_Bullet.Name = "CheckBox_Bullet"
        Me.CheckBox_Bullet.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox_Bullet.TabIndex = 4
        Me.CheckBox_Bullet.Text = "项目符号"
        Me.CheckBox_Bullet.UseVisualStyleBackColor = True
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(14, 150)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(80, 25)
        Me.Button_OK.TabIndex = 5
        Me.Button_OK.Text = "确定"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(130, 150)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(80, 25)
        Me.Button_Cancel.TabIndex = 6
        Me.Button_Cancel.Text = "取消"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Part_Form
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(224, 187)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.CheckBox_Bullet)
        Me.Controls.Add(Me.NumericUpDown_Right)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDown_Hanging)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDown_Indent)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox_Align)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Part_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "段落格式"
        CType(Me.NumericUpDown_Indent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Hanging, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Align As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Indent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Hanging As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Right As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox_Bullet As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
