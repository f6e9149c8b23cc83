Imports System.IO
Imports System.Text

''' <summary>Editing and formatting: find and replace, symbols, paragraphs, text tools, files.</summary>
Public Class EditTests

    ''' <summary>RTF as Windows writes it, the Chinese as \uN? escapes: 粗体 bold, 字 not.</summary>
    Private Const BoldRtf As String = "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\b \u31895?\u20307?\b0 \u23383?\par}"

    <Fact>
    Sub FindSelectsEachMatchAndReplaceAllReportsTheCount()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "cat dog cat dog"
                 ' The caret is at 0, so the search starts from the beginning of the text.
                 main.ConText.Select(0, 0)
                 main.查找_Tool.PerformClick()
                 Dim dialog = Forms.Replace_Form
                 ' In find mode the replace-all button is off; it is used only once the replace
                 ' command has reopened the dialog.
                 Assert.False(dialog.Button_All.Enabled)
                 dialog.TextBox_Find.Text = "cat"
                 dialog.Button_Next.PerformClick()
                 Assert.Equal(0, main.ConText.SelectionStart)
                 Assert.Equal("cat", main.ConText.SelectedText)
                 dialog.Button_Next.PerformClick()
                 ' The second cat starts at 8, after the eight characters of "cat dog ".
                 Assert.Equal(8, main.ConText.SelectionStart)
                 ' A third search has no match left; the answer is registered before the click so
                 ' the message is captured, and it quotes the search text.
                 Dim notFound = AnswerMessage(DialogResult.OK)
                 dialog.Button_Next.PerformClick()
                 Assert.Equal({"找不到""cat""。"}, notFound)

                 main.替换_Tool.PerformClick()
                 dialog.TextBox_Find.Text = "dog"
                 dialog.TextBox_Replace.Text = "dogs"
                 Dim said = AnswerMessage(DialogResult.OK)
                 ' The replacement contains the search text, so the count of 2 also shows that
                 ' replaced text is not searched again.
                 dialog.Button_All.PerformClick()
                 Assert.Equal("cat dogs cat dogs", main.ConText.Text)
                 Assert.Equal({"共替换 2 处。"}, said)
             End Sub)
    End Sub

    <Fact>
    Sub SymbolIsInsertedAtTheCaret()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "温度25"
                 ' The caret sits at 4, the end of the four characters, so the symbol is appended.
                 main.ConText.Select(4, 0)
                 main.插入特殊符号MenuItem.PerformClick()
                 Forms.Symbol_Form.ListBox_Symbol.SelectedItem = "℃"
                 Forms.Symbol_Form.Button_Insert.PerformClick()
                 Assert.Equal("温度25℃", main.ConText.Text)
             End Sub)
    End Sub

    <Fact>
    Sub ParagraphDialogSetsAndShowsTheAlignment()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "标题"
                 main.ConText.SelectAll()
                 main.段落_Tool.PerformClick()
                 ' Index 0 is the left alignment the text starts with; 1 sets centre and 2 sets
                 ' right, as the asserts show.
                 Assert.Equal(0, Forms.Part_Form.ComboBox_Align.SelectedIndex)
                 Forms.Part_Form.ComboBox_Align.SelectedIndex = 1
                 Forms.Part_Form.Button_OK.PerformClick()
                 Assert.Equal(HorizontalAlignment.Center, main.ConText.SelectionAlignment)
                 main.段落_Tool.PerformClick()
                 ' Reopened, the dialog starts from the alignment the selection now has.
                 Assert.Equal(1, Forms.Part_Form.ComboBox_Align.SelectedIndex)
                 Forms.Part_Form.ComboBox_Align.SelectedIndex = 2
                 Forms.Part_Form.Button_OK.PerformClick()
                 Assert.Equal(HorizontalAlignment.Right, main.ConText.SelectionAlignment)
             End Sub)
    End Sub

    <Fact>
    Sub BlankLinesAndThenAllLineBreaksAndSpacesAreDeleted()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "a b" & vbLf & vbLf & vbLf & vbLf & "c　d" & vbLf & "e"
                 main.删除所有空行MenuItem.PerformClick()
                 ' Runs of blank lines fold into single breaks, and the spaces stay.
                 Assert.Equal("a b" & vbLf & "c　d" & vbLf & "e", main.ConText.Text)
                 main.删除所有断行MenuItem.PerformClick()
                 ' The second command removes the breaks together with both ordinary and
                 ' full-width spaces.
                 Assert.Equal("abcde", main.ConText.Text)
             End Sub)
    End Sub

    <Fact>
    Sub PunctuationIsConvertedToEnglishAndBack()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "你好，世界。（一）《二》？！"
                 main.中英标点转换MenuItem.PerformClick()
                 ' Each full-width mark maps to its ASCII counterpart, with the book-title
                 ' brackets becoming < and >; the reverse command restores the original exactly.
                 Assert.Equal("你好,世界.(一)<二>?!", main.ConText.Text)
                 main.英中标点转换MenuItem.PerformClick()
                 Assert.Equal("你好，世界。（一）《二》？！", main.ConText.Text)
                 ' Curly double quotes are turned straight in the RTF (\ldblquote, \rdblquote).
                 main.ConText.Text = "说" & ChrW(&H201C) & "好" & ChrW(&H201D)
                 main.中英标点转换MenuItem.PerformClick()
                 Assert.Equal("说""好""", main.ConText.Text)
                 ' Bold text stays bold both ways.
                 main.ConText.Rtf = "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\b \u20320?\u22909?\b0 \u65292?\u19990?\par}"
                 main.中英标点转换MenuItem.PerformClick()
                 Assert.Equal("你好,世", main.ConText.Text.TrimEnd())
                 main.英中标点转换MenuItem.PerformClick()
                 Assert.Equal("你好，世", main.ConText.Text.TrimEnd())
                 ' Selecting the first two characters after both conversions checks that the bold
                 ' run stayed in place.
                 main.ConText.Select(0, 2)
                 Assert.True(main.ConText.SelectionFont.Bold)
             End Sub)
    End Sub

    <Fact>
    Sub WidthAndCaseAreConverted()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "Abc 12"
                 main.半角全角转换MenuItem.PerformClick()
                 ' Letters, digits and the space all move to their full-width forms, the space to
                 ' U+3000.
                 Assert.Equal("Ａｂｃ　１２", main.ConText.Text)
                 main.全角半角转换MenuItem.PerformClick()
                 Assert.Equal("Abc 12", main.ConText.Text)
                 ' Case conversion leaves the digits and the space untouched.
                 main.小写大写转换MenuItem.PerformClick()
                 Assert.Equal("ABC 12", main.ConText.Text)
                 main.大写小写转换MenuItem.PerformClick()
                 Assert.Equal("abc 12", main.ConText.Text)
             End Sub)
    End Sub

    <Fact>
    Sub ConvertShowsTheRtfSourceAndRendersItBack()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Rtf = BoldRtf
                 main.转换文本编码MenuItem.PerformClick()
                 ' The first click puts the RTF source in the box as plain text, so it begins with
                 ' the RTF header and holds the bold control word.
                 Assert.StartsWith("{\rtf1", main.ConText.Text)
                 Assert.Contains("\b", main.ConText.Text)
                 ' The second click renders that source back, bold included.
                 main.转换文本编码MenuItem.PerformClick()
                 Assert.Equal("粗体字", main.ConText.Text.TrimEnd())
                 main.ConText.Select(0, 2)
                 Assert.True(main.ConText.SelectionFont.Bold)
             End Sub)
    End Sub

    <Fact>
    Sub ReadCutsEverythingBeforeTheCaret()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "读过的未读的"
                 ' The caret after the third character marks what has been read; those three
                 ' characters go to the clipboard and are removed.
                 main.ConText.Select(3, 0)
                 main.已阅_Tool.PerformClick()
                 Assert.Equal("未读的", main.ConText.Text)
                 Assert.Equal("读过的", Clipboard.GetText())
             End Sub)
    End Sub

    <Fact>
    Sub TimeAndDateAreInsertedAtTheCaret()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = ""
                 ' The expected text is read both before and after the click, so a minute turning
                 ' over between the two still matches one of them.
                 Dim before As String = Format(Now, "HH:mm")
                 main.时间_Tool.PerformClick()
                 Assert.Contains(main.ConText.Text, {before, Format(Now, "HH:mm")})
                 main.ConText.Text = ""
                 before = Format(Now, "yy-MM-dd")
                 main.日期_Tool.PerformClick()
                 Assert.Contains(main.ConText.Text, {before, Format(Now, "yy-MM-dd")})
             End Sub)
    End Sub

    <Fact>
    Sub OpenFileLoadsTextAndRtfFiles()
        OnUI(Sub()
                 Dim main = StartProgram()
                 Dim rtf As String = Path.Combine(ProgramDir, "打开.rtf")
                 File.WriteAllText(rtf, BoldRtf, Encoding.ASCII)
                 ' Cleared first, so the check after opening shows that loading a file marks the
                 ' note as changed.
                 main.NoteChanged = False
                 main.OpenFile(rtf)
                 Assert.Equal("粗体字", main.ConText.Text)
                 Assert.True(main.NoteChanged)
                 main.ConText.Select(0, 2)
                 Assert.True(main.ConText.SelectionFont.Bold)
                 ' RTF from Chinese Windows: bytes of code page 936 and quote words.
                 File.WriteAllText(rtf, "{\rtf1\ansi\ansicpg936{\fonttbl{\f0 \'cb\'ce\'cc\'e5;}}\f0 \ldblquote\'c4\'e3\'ba\'c3\rdblquote\par" & vbCrLf & "}", Encoding.ASCII)
                 main.OpenFile(rtf)
                 Assert.Equal(ChrW(&H201C) & "你好" & ChrW(&H201D), main.ConText.Text)
                 Dim txt As String = Path.Combine(ProgramDir, "打开.txt")
                 File.WriteAllText(txt, "第一行" & vbCrLf & "第二行", Encoding.Default)
                 main.OpenFile(txt)
                 ' The file's CRLF comes back as a single line feed, the line break the
                 ' RichTextBox keeps.
                 Assert.Equal("第一行" & vbLf & "第二行", main.ConText.Text)
                 ' A file without an extension is read as plain text.
                 File.WriteAllText(txt.Replace(".txt", ""), "没有扩展名", Encoding.Default)
                 main.OpenFile(txt.Replace(".txt", ""))
                 Assert.Equal("没有扩展名", main.ConText.Text)
                 ' A file dropped on the editor is taken and opened.
                 Dim drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {txt}), 0, 0, 0, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)
                 ' OnDragEnter and OnDragDrop are protected members of Control, so reflection
                 ' calls them to raise the editor's drag events with the built arguments, as a
                 ' real drop would.
                 Dim dragStep = Sub(stage As String) main.ConText.GetType().GetMethod(stage, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.ConText, {drop})
                 dragStep("OnDragEnter")
                 Assert.True(main.ConText.AllowDrop)
                 ' Copy is chosen, though the source also allows Move.
                 Assert.Equal(DragDropEffects.Copy, drop.Effect)
                 dragStep("OnDragDrop")
                 Assert.Equal("第一行" & vbLf & "第二行", main.ConText.Text)
             End Sub)
    End Sub

    <Fact>
    Sub SaveFileWritesTextAndRtfFiles()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "第一行" & vbLf & "第二行"
                 main.ConText.Select(0, 3)
                 ' The first three characters, the whole first line, are made bold so the RTF file
                 ' has formatting to keep.
                 main.ConText.SelectionFont = New Font(main.ConText.Font, FontStyle.Bold)
                 Dim txt As String = Path.Combine(ProgramDir, "另存.txt")
                 main.SaveFile(txt)
                 ' Plain text is written with CRLF line breaks, and the formatting is dropped.
                 Assert.Equal("第一行" & vbCrLf & "第二行", File.ReadAllText(txt, Encoding.Default))
                 Dim rtf As String = Path.Combine(ProgramDir, "另存.rtf")
                 main.SaveFile(rtf)
                 Assert.StartsWith("{\rtf1", File.ReadAllText(rtf))
                 ' A separate RichTextBox loads the saved file, so the bold must come from the
                 ' file and not from the editor.
                 Dim saved As New RichTextBox
                 saved.LoadFile(rtf)
                 Assert.Equal("第一行" & vbLf & "第二行", saved.Text.TrimEnd())
                 saved.Select(0, 3)
                 Assert.True(saved.SelectionFont.Bold)
             End Sub)
    End Sub

    <Fact>
    Sub ClearFormatKeepsTheTextAndStoresThePlainNote()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.AddNode("烂笔头", "粗", False, BoldRtf, 2, 5)
                 main.Dir_TreeView.SelectedNode = Child(main.Dir_TreeView.Nodes(0), "粗")
                 main.清除格式_ToolStrip.PerformClick()
                 Assert.True(main.清除格式_ToolStrip.Checked)
                 Assert.Equal("粗体字", main.ConText.Text.TrimEnd())
                 main.ConText.Select(0, 2)
                 Assert.False(main.ConText.SelectionFont.Bold)
                 main.保存SToolStripButton.PerformClick()
                 ' After saving, the 格式 column reads true and the stored text is the plain
                 ' characters, not the RTF the note was added with.
                 Dim row = Query("SELECT 格式, 文本 FROM 记录").Rows(0)
                 Assert.True(CBool(row(0)))
                 Assert.Equal("粗体字", row(1).ToString().TrimEnd())
             End Sub)
    End Sub

    <Fact>
    Sub ClickedLinkIsHandedToTheDesktopOpener()
        OnUI(Sub()
                 Dim main = StartProgram()
                 ' The URL carries ? and &, so the check shows it reaches the opener unchanged.
                 Dim opened = RecordingOpener()
                 ' The form's handler is reached through Raise by its name, with the editor as
                 ' sender.
                 Raise(main, "ConText_LinkClicked", main.ConText, New LinkClickedEventArgs("http://example.org/a?b=1&c=2"))
                 Assert.Equal("http://example.org/a?b=1&c=2", opened())
             End Sub)
    End Sub

    <Fact>
    Sub FormatPainterGivesTheNextSelectionTheFont()
        OnUI(Sub()
                 Dim main = StartProgram()
                 main.ConText.Text = "源文 目标"
                 main.ConText.Select(0, 2)
                 ' The source gets 16-point italic, which the target must show after painting.
                 Dim brush As New Font(main.ConText.Font.FontFamily, 16, FontStyle.Italic)
                 main.ConText.SelectionFont = brush
                 main.格式刷_ToolStrip.PerformClick()
                 Assert.True(main.格式刷_ToolStrip.Checked)
                 main.ConText.Select(3, 2)
                 ' Releasing the mouse after selecting the target is what applies the stored font,
                 ' and the button turns off, so the painter serves one selection per click.
                 Raise(main, "ConText_MouseUp", main.ConText, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                 Assert.True(main.ConText.SelectionFont.Italic)
                 Assert.Equal(16, main.ConText.SelectionFont.Size)
                 Assert.False(main.格式刷_ToolStrip.Checked)
             End Sub)
    End Sub

End Class
