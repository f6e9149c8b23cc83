Imports System.IO

''' <summary>Common phrases, the hot keys that send them, and adding several text files.</summary>
Public Class PhraseTests

    ''' <summary>
    ''' Presses keys on the test's X display, as a user does, then pumps messages until done
    ''' holds or five seconds pass.
    ''' </summary>
    Private Function Press(ByVal keys As String, ByVal done As Func(Of Boolean)) As Boolean
        ' xdotool sends the keys through the X server to the focused window; waiting for it to
        ' exit means every key has been sent before pumping starts.
        Process.Start(New ProcessStartInfo("xdotool", "key " & keys) With {.UseShellExecute = False}).WaitForExit()
        Dim timer = Stopwatch.StartNew()
        While Not done() AndAlso timer.ElapsedMilliseconds < 5000
            ' Messages are pumped on this thread so the program can react to the keys, with a
            ' short sleep between rounds, until done holds or 5000 ms pass.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' Checked once more, so the result reflects the last state even after a timeout.
        Return done()
    End Function

    <Fact>
    Sub PhrasesAreSavedAndLoadedAgainByChoosingTheCategory()
        OnUI(Sub()
                 Dim main = StartProgram()
                 WhenDialog("Text_Form", Sub(dialog)
                                             Dim t = CType(dialog, 烂笔头.Text_Form)
                                             ' Each of the two categories is saved with its three
                                             ' phrases, giving one 短语 row per category.
                                             For Each category As String In {"问候", "工作"}
                                                 t.ComboBox1.Text = category
                                                 t.Rich_O1.Text = category & "一"
                                                 t.Rich_O2.Text = category & "二"
                                                 t.Rich_O3.Text = category & "三"
                                                 t.Button_Save.PerformClick()
                                             Next
                                             ' 问候 is left selected when closing; it is stored as
                                             ' index 0 and loaded again after the restart.
                                             t.ComboBox1.SelectedIndex = t.ComboBox1.Items.IndexOf("问候")
                                             t.Button_Close.PerformClick()
                                         End Sub)
                 main.设置常用短语MenuItem.PerformClick()
                 Assert.Equal({"问候二", "工作二"}, Query("SELECT 短语2 FROM 短语").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                 Assert.Equal("问候三", Forms.Text_Form.Rich_O3.Text)
                 Assert.Equal("0", GetSetting("MyNote", "Text_Form", "Text_Class"))
                 main = StartProgram(fresh:=False)
                 Assert.Equal("问候一", Forms.Text_Form.Rich_O1.Text)
             End Sub)
    End Sub

    <Fact>
    Sub CtrlOneSendsTheFirstPhraseThroughTheClipboard()
        OnUI(Sub()
                 StartProgram().ConText.Focus()
                 Forms.Text_Form.Rich_O1.Text = "常用短语一"
                 ' With this box unchecked the phrase goes out through the clipboard, so the
                 ' clipboard holding it shows that the hot key worked.
                 Assert.False(Forms.Text_Form.Radio_VK.Checked)
                 Assert.True(Press("ctrl+1", Function() Clipboard.GetText() = "常用短语一"))
                 ' The keys after the hot key reach the program: Ctrl isn't left held down.
                 Assert.Equal(Keys.None, Control.ModifierKeys)
                 ' Typed, a brace without its pair is reported, and the program goes on.
                 Forms.Text_Form.Radio_VK.Checked = True
                 Forms.Text_Form.Rich_O1.Text = "a{b"
                 Dim said = AnswerMessage(DialogResult.OK)
                 ' The wait ends once one message has been captured; Press returns false if five
                 ' seconds pass first.
                 Assert.True(Press("ctrl+1", Function() said.Count = 1))
             End Sub)
    End Sub

    <Fact>
    Sub F4BringsTheHiddenWindowBack()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' The window is hidden by the tray form's command, and F4 must show it again and
                 ' clear that command's check mark.
                 Forms.Notify_Form.Notify_隐藏窗口.PerformClick()
                 Assert.False(main.Visible)
                 Assert.True(Press("F4", Function() main.Visible))
                 Assert.False(Forms.Notify_Form.Notify_隐藏窗口.Checked)
             End Sub)
    End Sub

    <Fact>
    Sub TextFilesBecomeChildNotesWithTheirTexts()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "书库", True, "", 0, 1)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "书库")
                 ' Its child list opened empty first.
                 main.Dir_TreeView.SelectedNode.Expand()
                 Dim a As String = Path.Combine(ProgramDir, "第一篇.txt")
                 Dim b As String = Path.Combine(ProgramDir, "second.txt")
                 ' The first file's text holds double quotes, which are stored as the word 双引号 in
                 ' their place; file names without their extension become node names.
                 File.WriteAllText(a, "他说""好""")
                 File.WriteAllText(b, "two")
                 Forms.MulitText_Form.Show()
                 Forms.MulitText_Form.ListBox1.Items.AddRange({a, b})
                 Forms.MulitText_Form.Button_OK.PerformClick()
                 ' Rows are picked by 目录 '1' and ordered by 编号, which the test expects to match
                 ' the order the files were listed in.
                 Dim notes = Query("SELECT 节点, 文本, 格式 FROM 记录 WHERE 目录='1' ORDER BY 编号").Rows.Cast(Of DataRow).ToList()
                 Assert.Equal({"第一篇", "second"}, notes.Select(Function(r) r(0)))
                 Assert.Equal({"他说双引号好双引号", "two"}, notes.Select(Function(r) r(1)))
                 Assert.True(CBool(notes(0)(2)))
                 ' Both children appear under the selected node in the tree as well as in the
                 ' table.
                 Assert.Equal(2, main.Dir_TreeView.SelectedNode.Nodes.Count)
             End Sub)
    End Sub

End Class
