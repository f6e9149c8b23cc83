Public Class Part_Form

    ''' <summary>
    ''' Shows the paragraph settings of the current selection of ConText. A selection that mixes
    ''' several settings reads as the RichTextBox reports it (left, 0, no bullet).
    ''' </summary>
    Private Sub Part_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The list order is 左对齐, 居中, 右对齐, which is not the order of HorizontalAlignment.
        Select Case Main_Form.ConText.SelectionAlignment
            Case HorizontalAlignment.Center
                ComboBox_Align.SelectedIndex = 1
            Case HorizontalAlignment.Right
                ComboBox_Align.SelectedIndex = 2
            Case Else
                ComboBox_Align.SelectedIndex = 0
        End Select
        NumericUpDown_Indent.Value = Main_Form.ConText.SelectionIndent
        NumericUpDown_Hanging.Value = Main_Form.ConText.SelectionHangingIndent
        NumericUpDown_Right.Value = Main_Form.ConText.SelectionRightIndent
        CheckBox_Bullet.Checked = Main_Form.ConText.SelectionBullet
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Select Case ComboBox_Align.SelectedIndex
            Case 1
                Main_Form.ConText.SelectionAlignment = HorizontalAlignment.Center
            Case 2
                Main_Form.ConText.SelectionAlignment = HorizontalAlignment.Right
            Case Else
                Main_Form.ConText.SelectionAlignment = HorizontalAlignment.Left
        End Select
        ' Turning the bullet on also sets the hanging indent, so the bullet goes first and the
        ' indents chosen here are applied after it.
        Main_Form.ConText.SelectionBullet = CheckBox_Bullet.Checked
        Main_Form.ConText.SelectionIndent = NumericUpDown_Indent.Value
        Main_Form.ConText.SelectionHangingIndent = NumericUpDown_Hanging.Value
        Main_Form.ConText.SelectionRightIndent = NumericUpDown_Right.Value
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

End Class
