Public Class Replace_Form

    ''' <summary>
    ''' Main_Form sets the two radio buttons before Show. The replace box and the replace buttons
    ''' are usable only in 替换 mode.
    ''' </summary>
    Private Sub 模式_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查找.CheckedChanged, 替换.CheckedChanged
        TextBox_Replace.Enabled = 替换.Checked
        Button_Replace.Enabled = 替换.Checked
        Button_All.Enabled = 替换.Checked
    End Sub

    ''' <summary>
    ''' Searches ConText from the caret, after the current selection, to the end (case matters)
    ''' and selects the match. Mono's Find returns the position but does not select it, so the
    ''' match is selected here.
    ''' </summary>
    Private Function 查找下一个() As Boolean
        If TextBox_Find.Text = "" Then Return False
        Dim Start As Integer = Main_Form.ConText.SelectionStart + Main_Form.ConText.SelectionLength
        Dim Pos As Integer = Main_Form.ConText.Find(TextBox_Find.Text, Start, RichTextBoxFinds.MatchCase)
        If Pos < 0 Then
            MsgBox("找不到""" & TextBox_Find.Text & """。", MsgBoxStyle.Information, "查找")
            Return False
        End If
        Main_Form.ConText.Select(Pos, TextBox_Find.Text.Length)
        Main_Form.ConText.ScrollToCaret()
        Return True
    End Function

    Private Sub Button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next.Click
        查找下一个()
    End Sub

    Private Sub Button_Replace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Replace.Click
        ' Only a selection that is the find text is replaced; otherwise this just finds the next one.
        If TextBox_Find.Text <> "" And Main_Form.ConText.SelectedText = TextBox_Find.Text Then
            Main_Form.ConText.SelectedText = TextBox_Replace.Text
        End If
        查找下一个()
    End Sub

    Private Sub Button_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_All.Click
        If TextBox_Find.Text = "" Then Exit Sub
        Dim Num As Integer = 0
        Dim Pos As Integer = Main_Form.ConText.Find(TextBox_Find.Text, 0, RichTextBoxFinds.MatchCase)
        Do While Pos >= 0
            ' Replacing through the selection keeps the formatting around each match.
            Main_Form.ConText.Select(Pos, TextBox_Find.Text.Length)
            Main_Form.ConText.SelectedText = TextBox_Replace.Text
            Num += 1
            ' The search goes on after the inserted text, so a replacement that holds the find
            ' text is not replaced again.
            Pos = Main_Form.ConText.Find(TextBox_Find.Text, Pos + TextBox_Replace.Text.Length, RichTextBoxFinds.MatchCase)
        Loop
        If Num = 0 Then
            MsgBox("找不到""" & TextBox_Find.Text & """。", MsgBoxStyle.Information, "全部替换")
        Else
            MsgBox("共替换 " & Num & " 处。", MsgBoxStyle.Information, "全部替换")
        End If
    End Sub

End Class
