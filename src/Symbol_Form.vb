Public Class Symbol_Form

    ''' <summary>
    ''' Inserts the chosen symbol at the caret of ConText, replacing any selection there. The form
    ''' stays open so that several symbols can be inserted one after another.
    ''' </summary>
    Private Sub Button_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Insert.Click, ListBox_Symbol.DoubleClick
        If ListBox_Symbol.SelectedItem Is Nothing Then Exit Sub
        Main_Form.ConText.SelectedText = ListBox_Symbol.SelectedItem
    End Sub

    Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

End Class
