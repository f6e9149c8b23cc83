<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpDate_Form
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Cur = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_New = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Up = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_Link = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "当前版本："
        '
        'TextBox_Cur
        '
        Me.TextBox_Cur.Location = New System.Drawing.Point(80, 12)
        Me.TextBox_Cur.Name = "TextBox_Cur"
        Me.TextBox_Cur.ReadOnly = True
        Me.TextBox_Cur.Size = New System.Drawing.Size(200, 21)
        Me.TextBox_Cur.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "最新版本："
        '
        'TextBox_New
        '
        Me.TextBox_New.Location = New System.Drawing.Point(80, 39)
        Me.TextBox_New.Name = "TextBox_New"
        Me.TextBox_New.ReadOnly = True
        Me.TextBox_New.Size = New System.Drawing.Size(200, 21)
        Me.TextBox_New.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "更新内容："
        '
        'TextBox_Up
        '
        Me.TextBox_Up.Location = New System.Drawing.Point(80, 66)
        Me.TextBox_Up.Multiline = True
        Me.TextBox_Up.Name = "TextBox_Up"
        Me.TextBox_Up.ReadOnly = True
        Me.TextBox_Up.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_Up.Size = New System.Drawing.Size(200, 100)
        Me.TextBox_Up.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 178)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "更新地址："
        '
        'Label_Link
        '
        Me.Label_Link.Location = New System.Drawing.Point(80, 178)
        Me.Label_Link.Name = "Label_Link"
        Me.Label_Link.UseMnemonic = False
        Me.Label_Link.Size = New System.Drawing.Size(200, 40)
        Me.Label_Link.TabIndex = 3
        '
        'UpDate_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 226)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_Cur)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_New)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_Up)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label_Link)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpDate_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "检查更新"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Cur As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_New As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Up As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_Link As System.Windows.Forms.LinkLabel
End Class
